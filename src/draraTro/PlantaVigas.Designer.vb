<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlantaVigas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlantaVigas))
        Me.PlantaVigasGB = New System.Windows.Forms.GroupBox()
        Me.BeamContainer = New draraTro.CustomPanel()
        Me.BeamPlan = New draraTro.CustomPanel()
        Me.PlantaVigasMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InvertirExtremosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ZIN = New System.Windows.Forms.ToolStripButton()
        Me.ZOU = New System.Windows.Forms.ToolStripButton()
        Me.ZEX = New System.Windows.Forms.ToolStripButton()
        Me.JoinBeams2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlantaVigasGB.SuspendLayout()
        Me.BeamContainer.SuspendLayout()
        Me.PlantaVigasMenuStrip.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PlantaVigasGB
        '
        Me.PlantaVigasGB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlantaVigasGB.Controls.Add(Me.BeamContainer)
        Me.PlantaVigasGB.Location = New System.Drawing.Point(12, 28)
        Me.PlantaVigasGB.Name = "PlantaVigasGB"
        Me.PlantaVigasGB.Size = New System.Drawing.Size(776, 410)
        Me.PlantaVigasGB.TabIndex = 3
        Me.PlantaVigasGB.TabStop = False
        Me.PlantaVigasGB.Text = "Planta"
        '
        'BeamContainer
        '
        Me.BeamContainer.AutoScroll = True
        Me.BeamContainer.Controls.Add(Me.BeamPlan)
        Me.BeamContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeamContainer.Location = New System.Drawing.Point(3, 16)
        Me.BeamContainer.Name = "BeamContainer"
        Me.BeamContainer.Size = New System.Drawing.Size(770, 391)
        Me.BeamContainer.TabIndex = 0
        '
        'BeamPlan
        '
        Me.BeamPlan.ContextMenuStrip = Me.PlantaVigasMenuStrip
        Me.BeamPlan.Location = New System.Drawing.Point(3, 4)
        Me.BeamPlan.Name = "BeamPlan"
        Me.BeamPlan.Size = New System.Drawing.Size(764, 384)
        Me.BeamPlan.TabIndex = 0
        '
        'PlantaVigasMenuStrip
        '
        Me.PlantaVigasMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JoinBeams2, Me.InvertirExtremosToolStripMenuItem})
        Me.PlantaVigasMenuStrip.Name = "PlantaVigasMenuStrip"
        Me.PlantaVigasMenuStrip.Size = New System.Drawing.Size(164, 48)
        '
        'InvertirExtremosToolStripMenuItem
        '
        Me.InvertirExtremosToolStripMenuItem.Enabled = False
        Me.InvertirExtremosToolStripMenuItem.Name = "InvertirExtremosToolStripMenuItem"
        Me.InvertirExtremosToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.InvertirExtremosToolStripMenuItem.Text = "Invertir extremos"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZIN, Me.ZOU, Me.ZEX})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ZIN
        '
        Me.ZIN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZIN.Image = CType(resources.GetObject("ZIN.Image"), System.Drawing.Image)
        Me.ZIN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZIN.Name = "ZIN"
        Me.ZIN.Size = New System.Drawing.Size(23, 22)
        Me.ZIN.ToolTipText = "Acercar"
        '
        'ZOU
        '
        Me.ZOU.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZOU.Image = CType(resources.GetObject("ZOU.Image"), System.Drawing.Image)
        Me.ZOU.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZOU.Name = "ZOU"
        Me.ZOU.Size = New System.Drawing.Size(23, 22)
        Me.ZOU.ToolTipText = "Alejar"
        '
        'ZEX
        '
        Me.ZEX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZEX.Image = CType(resources.GetObject("ZEX.Image"), System.Drawing.Image)
        Me.ZEX.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZEX.Name = "ZEX"
        Me.ZEX.Size = New System.Drawing.Size(23, 22)
        Me.ZEX.ToolTipText = "Extender"
        '
        'JoinBeams2
        '
        Me.JoinBeams2.Enabled = False
        Me.JoinBeams2.Image = CType(resources.GetObject("JoinBeams2.Image"), System.Drawing.Image)
        Me.JoinBeams2.Name = "JoinBeams2"
        Me.JoinBeams2.Size = New System.Drawing.Size(163, 22)
        Me.JoinBeams2.Text = "Unir vigas"
        '
        'PlantaVigas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PlantaVigasGB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "PlantaVigas"
        Me.Text = "Planta"
        Me.PlantaVigasGB.ResumeLayout(False)
        Me.BeamContainer.ResumeLayout(False)
        Me.PlantaVigasMenuStrip.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PlantaVigasGB As GroupBox
    Friend WithEvents BeamContainer As CustomPanel
    Friend WithEvents BeamPlan As CustomPanel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ZIN As ToolStripButton
    Friend WithEvents ZOU As ToolStripButton
    Friend WithEvents ZEX As ToolStripButton
    Friend WithEvents PlantaVigasMenuStrip As ContextMenuStrip
    Friend WithEvents JoinBeams2 As ToolStripMenuItem
    Friend WithEvents InvertirExtremosToolStripMenuItem As ToolStripMenuItem
End Class
