' Declares part of a Windows Forms window's fields: side-menu buttons and labels, account-detail
' labels, a tab page, picture boxes, and ribbon buttons, labels, separators and item groups. Every
' field is Friend WithEvents, so code in the same assembly can reach these controls and methods of
' this class can handle their events with Handles clauses. Assigning a different control to one of
' these fields moves those handlers to the new control.
Partial Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are plain WinForms types without a namespace, so they resolve through the project's
    ''' imports.
    ''' </summary>
    Friend WithEvents ParaTB As TextBox
    Friend WithEvents HideLateralMenu2 As Button
    Friend WithEvents MensajeNuevo As Label
    Friend WithEvents SendMail As Button
    Friend WithEvents AbrirArchivosAutoS As Label
    Friend WithEvents AbrirEditorDibujo As Label
    Friend WithEvents AbrirDisenador As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents GuardarComo As Label
    Friend WithEvents Guardar As Label
    Friend WithEvents Abrir As Label
    Friend WithEvents Opciones As Label
    Friend WithEvents BuscarActualizaciones As Label
    Friend WithEvents Cuenta As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents ArchivosRecientes As Label
    Friend WithEvents CargarDesde As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Etabs1317 As Label
    Friend WithEvents Etabs18 As Label
    Friend WithEvents RCB As Label
    Friend WithEvents Midas19 As Label
    Friend WithEvents SAP22 As Label
    Friend WithEvents Etabs20 As Label
    Friend WithEvents Etabs19 As Label
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents BackToMain As Button
    Friend WithEvents AccPlanST As Label
    Friend WithEvents AccPlan As Label
    Friend WithEvents AccCorreo As Label
    Friend WithEvents AccNombre As Label
    Friend WithEvents AccExpira As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents MoverEstribosCol As Button
    ''' <summary>
    ''' The ribbon types are written fully qualified, unlike the controls above.
    ''' </summary>
    Friend WithEvents RibbonCombo As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator12 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonLabel3 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonPeso2 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonItemGroup3 As System.Windows.Forms.RibbonItemGroup
    Friend WithEvents RibbonActualizarPeso2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonPesoDetalle2 As System.Windows.Forms.RibbonButton
    ''' <summary>
    ''' This second ribbon run repeats the first one's sequence of kinds: button, separator, label,
    ''' label, item group, then button.
    ''' </summary>
    Friend WithEvents RibbonCombo2 As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator13 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RibbonLabel2 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonPeso1 As System.Windows.Forms.RibbonLabel
    Friend WithEvents RibbonItemGroup4 As System.Windows.Forms.RibbonItemGroup
    Friend WithEvents RibbonActualizarPeso1 As System.Windows.Forms.RibbonButton
End Class
