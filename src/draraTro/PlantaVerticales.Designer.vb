<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlantaVerticales
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlantaVerticales))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ZIN = New System.Windows.Forms.ToolStripButton()
        Me.ZOU = New System.Windows.Forms.ToolStripButton()
        Me.ZEX = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Deformar = New System.Windows.Forms.ToolStripButton()
        Me.PlantaVigasGB = New System.Windows.Forms.GroupBox()
        Me.ColumnContainer = New draraTro.CustomPanel()
        Me.ColumnPlan = New draraTro.CustomPanel()
        Me.ToolStrip1.SuspendLayout()
        Me.PlantaVigasGB.SuspendLayout()
        Me.ColumnContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZIN, Me.ZOU, Me.ZEX, Me.ToolStripSeparator1, Me.Deformar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 6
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Deformar
        '
        Me.Deformar.Checked = True
        Me.Deformar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Deformar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Deformar.Image = CType(resources.GetObject("Deformar.Image"), System.Drawing.Image)
        Me.Deformar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Deformar.Name = "Deformar"
        Me.Deformar.Size = New System.Drawing.Size(23, 22)
        Me.Deformar.Text = "Deformar escala"
        Me.Deformar.Visible = False
        '
        'PlantaVigasGB
        '
        Me.PlantaVigasGB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlantaVigasGB.Controls.Add(Me.ColumnContainer)
        Me.PlantaVigasGB.Location = New System.Drawing.Point(12, 28)
        Me.PlantaVigasGB.Name = "PlantaVigasGB"
        Me.PlantaVigasGB.Size = New System.Drawing.Size(776, 410)
        Me.PlantaVigasGB.TabIndex = 5
        Me.PlantaVigasGB.TabStop = False
        Me.PlantaVigasGB.Text = "Planta"
        '
        'ColumnContainer
        '
        Me.ColumnContainer.AutoScroll = True
        Me.ColumnContainer.Controls.Add(Me.ColumnPlan)
        Me.ColumnContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColumnContainer.Location = New System.Drawing.Point(3, 16)
        Me.ColumnContainer.Name = "ColumnContainer"
        Me.ColumnContainer.Size = New System.Drawing.Size(770, 391)
        Me.ColumnContainer.TabIndex = 0
        '
        'ColumnPlan
        '
        Me.ColumnPlan.Location = New System.Drawing.Point(3, 4)
        Me.ColumnPlan.Name = "ColumnPlan"
        Me.ColumnPlan.Size = New System.Drawing.Size(764, 384)
        Me.ColumnPlan.TabIndex = 0
        '
        'PlantaVerticales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PlantaVigasGB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PlantaVerticales"
        Me.Text = "Planta"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PlantaVigasGB.ResumeLayout(False)
        Me.ColumnContainer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ZIN As ToolStripButton
    Friend WithEvents ZOU As ToolStripButton
    Friend WithEvents ZEX As ToolStripButton
    Friend WithEvents PlantaVigasGB As GroupBox
    Friend WithEvents ColumnContainer As CustomPanel
    Friend WithEvents ColumnPlan As CustomPanel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Deformar As ToolStripButton
End Class
