<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CopyMoveMirror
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.NumeroCopias = New System.Windows.Forms.NumericUpDown()
        Me.DyCopy = New System.Windows.Forms.NumericUpDown()
        Me.DxCopy = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.MirrorY = New System.Windows.Forms.NumericUpDown()
        Me.MirrorX = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.YmirrorRadioButton = New System.Windows.Forms.RadioButton()
        Me.XmirrorRadioButton = New System.Windows.Forms.RadioButton()
        Me.Type = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Tipologia = New System.Windows.Forms.TextBox()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumeroCopias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DyCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.MirrorY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Type.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.Type)
        Me.TabControl1.ItemSize = New System.Drawing.Size(0, 1)
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(241, 88)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.NumeroCopias)
        Me.TabPage1.Controls.Add(Me.DyCopy)
        Me.TabPage1.Controls.Add(Me.DxCopy)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 14)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(233, 70)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CopyMove"
        '
        'NumeroCopias
        '
        Me.NumeroCopias.Location = New System.Drawing.Point(158, 42)
        Me.NumeroCopias.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumeroCopias.Name = "NumeroCopias"
        Me.NumeroCopias.Size = New System.Drawing.Size(47, 20)
        Me.NumeroCopias.TabIndex = 14
        Me.NumeroCopias.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DyCopy
        '
        Me.DyCopy.DecimalPlaces = 3
        Me.DyCopy.Location = New System.Drawing.Point(158, 15)
        Me.DyCopy.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.DyCopy.Name = "DyCopy"
        Me.DyCopy.Size = New System.Drawing.Size(47, 20)
        Me.DyCopy.TabIndex = 13
        '
        'DxCopy
        '
        Me.DxCopy.DecimalPlaces = 3
        Me.DxCopy.Location = New System.Drawing.Point(61, 15)
        Me.DxCopy.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.DxCopy.Name = "DxCopy"
        Me.DxCopy.Size = New System.Drawing.Size(47, 20)
        Me.DxCopy.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(58, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Copias a generar:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(114, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "dy(m):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "dx(m):"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.MirrorY)
        Me.TabPage3.Controls.Add(Me.MirrorX)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.YmirrorRadioButton)
        Me.TabPage3.Controls.Add(Me.XmirrorRadioButton)
        Me.TabPage3.Location = New System.Drawing.Point(4, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(233, 79)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Mirror"
        '
        'MirrorY
        '
        Me.MirrorY.DecimalPlaces = 3
        Me.MirrorY.Location = New System.Drawing.Point(170, 39)
        Me.MirrorY.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.MirrorY.Name = "MirrorY"
        Me.MirrorY.Size = New System.Drawing.Size(47, 20)
        Me.MirrorY.TabIndex = 15
        '
        'MirrorX
        '
        Me.MirrorX.DecimalPlaces = 3
        Me.MirrorX.Location = New System.Drawing.Point(170, 10)
        Me.MirrorX.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.MirrorX.Name = "MirrorX"
        Me.MirrorX.Size = New System.Drawing.Size(47, 20)
        Me.MirrorX.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(75, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Coordenada X(m)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(75, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Coordenada Y(m)"
        '
        'YmirrorRadioButton
        '
        Me.YmirrorRadioButton.AutoSize = True
        Me.YmirrorRadioButton.Checked = True
        Me.YmirrorRadioButton.Location = New System.Drawing.Point(12, 39)
        Me.YmirrorRadioButton.Name = "YmirrorRadioButton"
        Me.YmirrorRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.YmirrorRadioButton.TabIndex = 7
        Me.YmirrorRadioButton.TabStop = True
        Me.YmirrorRadioButton.Text = "En Y:"
        Me.YmirrorRadioButton.UseVisualStyleBackColor = True
        '
        'XmirrorRadioButton
        '
        Me.XmirrorRadioButton.AutoSize = True
        Me.XmirrorRadioButton.Location = New System.Drawing.Point(12, 13)
        Me.XmirrorRadioButton.Name = "XmirrorRadioButton"
        Me.XmirrorRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.XmirrorRadioButton.TabIndex = 6
        Me.XmirrorRadioButton.Text = "En X:"
        Me.XmirrorRadioButton.UseVisualStyleBackColor = True
        '
        'Type
        '
        Me.Type.BackColor = System.Drawing.Color.White
        Me.Type.Controls.Add(Me.Label2)
        Me.Type.Controls.Add(Me.Tipologia)
        Me.Type.Location = New System.Drawing.Point(4, 5)
        Me.Type.Name = "Type"
        Me.Type.Padding = New System.Windows.Forms.Padding(3)
        Me.Type.Size = New System.Drawing.Size(233, 79)
        Me.Type.TabIndex = 3
        Me.Type.Text = "Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Tipología"
        '
        'Tipologia
        '
        Me.Tipologia.Location = New System.Drawing.Point(107, 22)
        Me.Tipologia.Name = "Tipologia"
        Me.Tipologia.Size = New System.Drawing.Size(91, 20)
        Me.Tipologia.TabIndex = 12
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(169, 95)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 1
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(82, 95)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 2
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'CopyMoveMirror
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(248, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.TabControl1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(264, 161)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(264, 161)
        Me.Name = "CopyMoveMirror"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modificar"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumeroCopias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DyCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.MirrorY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Type.ResumeLayout(False)
        Me.Type.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents YmirrorRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XmirrorRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents [Type] As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tipologia As System.Windows.Forms.TextBox
    Friend WithEvents NumeroCopias As System.Windows.Forms.NumericUpDown
    Friend WithEvents DyCopy As System.Windows.Forms.NumericUpDown
    Friend WithEvents DxCopy As System.Windows.Forms.NumericUpDown
    Friend WithEvents MirrorY As System.Windows.Forms.NumericUpDown
    Friend WithEvents MirrorX As System.Windows.Forms.NumericUpDown
End Class
