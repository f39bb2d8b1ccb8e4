Partial Class FormularioPpal
    Inherits System.Windows.Forms.Form

    Friend WithEvents BeamPlan As draraTro.CustomPanel
    Friend WithEvents PlantaVigasMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents JoinBeams2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdicionarEjesCentradosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator67 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DividirVanoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarApoyoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveAxis As System.Windows.Forms.Button
    Friend WithEvents UpdateGrapLB2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RibbonButton1 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButton2 As System.Windows.Forms.RibbonButton
    Friend WithEvents Ribbon1 As System.Windows.Forms.Ribbon
    Friend WithEvents RibbonOrbMenuItem1 As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents RibbonDESIGNER As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents RibbonSave As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSaveAs As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonOpen As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonUndo As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonRedo As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonCim As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonTabELHOR As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonSeparator1 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonOrbMenuItem3 As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents RibbonOrbOptionButton1 As System.Windows.Forms.RibbonOrbOptionButton
    Friend WithEvents RibbonTabPPal As System.Windows.Forms.RibbonTab
    Friend WithEvents RibbonRCB_COL As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonETABS_COL As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPanel1 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonAlvenex As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator2 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonManual As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonButtonList1 As System.Windows.Forms.RibbonButtonList
    Friend WithEvents RibbonButtonList2 As System.Windows.Forms.RibbonButtonList
    Friend WithEvents RibbonButton5 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonVideos As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator3 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonTOS As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonDescriptionMenuItem1 As System.Windows.Forms.RibbonDescriptionMenuItem
    Friend WithEvents RibbonDataT As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonHide As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonAutoSaveFolder As System.Windows.Forms.RibbonOrbMenuItem
    Friend WithEvents RibbonDescriptionMenuItem2 As System.Windows.Forms.RibbonDescriptionMenuItem
    Friend WithEvents RibbonPanel6 As System.Windows.Forms.RibbonPanel
    Friend WithEvents RibbonAumentarEscalaViga As System.Windows.Forms.RibbonButton

End Class
