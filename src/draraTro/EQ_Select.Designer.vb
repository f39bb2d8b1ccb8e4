<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EQ_Select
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TipoCB = New System.Windows.Forms.ComboBox()
        Me.CombosDG = New System.Windows.Forms.DataGridView()
        Me.NombreCombo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoSismica = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NoUsar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VivaCB = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MuertaCB = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SismoXCB = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SismoYCB = New System.Windows.Forms.ComboBox()
        Me.SumaRB = New System.Windows.Forms.RadioButton()
        Me.SRSSRB = New System.Windows.Forms.RadioButton()
        Me.Factor1UD = New System.Windows.Forms.NumericUpDown()
        Me.Factor2UD = New System.Windows.Forms.NumericUpDown()
        Me.Aceptar = New System.Windows.Forms.Button()
        CType(Me.CombosDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factor1UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factor2UD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Elemento"
        '
        'TipoCB
        '
        Me.TipoCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoCB.FormattingEnabled = True
        Me.TipoCB.Items.AddRange(New Object() {"Columnas", "Muros", "Vigas"})
        Me.TipoCB.Location = New System.Drawing.Point(80, 12)
        Me.TipoCB.Name = "TipoCB"
        Me.TipoCB.Size = New System.Drawing.Size(150, 21)
        Me.TipoCB.TabIndex = 1
        '
        'CombosDG
        '
        Me.CombosDG.AllowUserToAddRows = False
        Me.CombosDG.AllowUserToDeleteRows = False
        Me.CombosDG.BackgroundColor = System.Drawing.Color.White
        Me.CombosDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NombreCombo, Me.NoSismica, Me.NoUsar})
        Me.CombosDG.Location = New System.Drawing.Point(12, 42)
        Me.CombosDG.Name = "CombosDG"
        Me.CombosDG.RowHeadersVisible = False
        Me.CombosDG.Size = New System.Drawing.Size(330, 300)
        Me.CombosDG.TabIndex = 2
        '
        'NombreCombo
        '
        Me.NombreCombo.HeaderText = "Combinación"
        Me.NombreCombo.Name = "NombreCombo"
        Me.NombreCombo.ReadOnly = True
        Me.NombreCombo.Width = 170
        '
        'NoSismica
        '
        Me.NoSismica.HeaderText = "No sísmica"
        Me.NoSismica.Name = "NoSismica"
        Me.NoSismica.Width = 70
        '
        'NoUsar
        '
        Me.NoUsar.HeaderText = "No usar"
        Me.NoUsar.Name = "NoUsar"
        Me.NoUsar.Width = 70
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(355, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Carga viva"
        '
        'VivaCB
        '
        Me.VivaCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VivaCB.Location = New System.Drawing.Point(355, 58)
        Me.VivaCB.Name = "VivaCB"
        Me.VivaCB.Size = New System.Drawing.Size(190, 21)
        Me.VivaCB.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(355, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Carga muerta"
        '
        'MuertaCB
        '
        Me.MuertaCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MuertaCB.Location = New System.Drawing.Point(355, 104)
        Me.MuertaCB.Name = "MuertaCB"
        Me.MuertaCB.Size = New System.Drawing.Size(190, 21)
        Me.MuertaCB.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(355, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Sismo X"
        '
        'SismoXCB
        '
        Me.SismoXCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SismoXCB.Location = New System.Drawing.Point(355, 150)
        Me.SismoXCB.Name = "SismoXCB"
        Me.SismoXCB.Size = New System.Drawing.Size(190, 21)
        Me.SismoXCB.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(355, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Sismo Y"
        '
        'SismoYCB
        '
        Me.SismoYCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SismoYCB.Location = New System.Drawing.Point(355, 196)
        Me.SismoYCB.Name = "SismoYCB"
        Me.SismoYCB.Size = New System.Drawing.Size(190, 21)
        Me.SismoYCB.TabIndex = 10
        '
        'SumaRB
        '
        Me.SumaRB.AutoSize = True
        Me.SumaRB.Checked = True
        Me.SumaRB.Location = New System.Drawing.Point(355, 232)
        Me.SumaRB.Name = "SumaRB"
        Me.SumaRB.Size = New System.Drawing.Size(150, 17)
        Me.SumaRB.TabIndex = 11
        Me.SumaRB.TabStop = True
        Me.SumaRB.Text = "Efecto bidireccional: suma"
        '
        'SRSSRB
        '
        Me.SRSSRB.AutoSize = True
        Me.SRSSRB.Location = New System.Drawing.Point(355, 284)
        Me.SRSSRB.Name = "SRSSRB"
        Me.SRSSRB.Size = New System.Drawing.Size(180, 17)
        Me.SRSSRB.TabIndex = 14
        Me.SRSSRB.Text = "Raíz de la suma de los cuadrados"
        '
        'Factor1UD
        '
        Me.Factor1UD.DecimalPlaces = 2
        Me.Factor1UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Factor1UD.Location = New System.Drawing.Point(372, 255)
        Me.Factor1UD.Name = "Factor1UD"
        Me.Factor1UD.Size = New System.Drawing.Size(60, 20)
        Me.Factor1UD.TabIndex = 12
        Me.Factor1UD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Factor2UD
        '
        Me.Factor2UD.DecimalPlaces = 2
        Me.Factor2UD.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.Factor2UD.Location = New System.Drawing.Point(440, 255)
        Me.Factor2UD.Name = "Factor2UD"
        Me.Factor2UD.Size = New System.Drawing.Size(60, 20)
        Me.Factor2UD.TabIndex = 13
        Me.Factor2UD.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.White
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(470, 319)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 15
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'EQ_Select
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(557, 354)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TipoCB)
        Me.Controls.Add(Me.CombosDG)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.VivaCB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MuertaCB)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SismoXCB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SismoYCB)
        Me.Controls.Add(Me.SumaRB)
        Me.Controls.Add(Me.Factor1UD)
        Me.Controls.Add(Me.Factor2UD)
        Me.Controls.Add(Me.SRSSRB)
        Me.Controls.Add(Me.Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EQ_Select"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Combinaciones de carga"
        CType(Me.CombosDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factor1UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factor2UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TipoCB As ComboBox
    Friend WithEvents CombosDG As DataGridView
    Friend WithEvents NombreCombo As DataGridViewTextBoxColumn
    Friend WithEvents NoSismica As DataGridViewCheckBoxColumn
    Friend WithEvents NoUsar As DataGridViewCheckBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents VivaCB As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents MuertaCB As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents SismoXCB As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents SismoYCB As ComboBox
    Friend WithEvents SumaRB As RadioButton
    Friend WithEvents SRSSRB As RadioButton
    Friend WithEvents Factor1UD As NumericUpDown
    Friend WithEvents Factor2UD As NumericUpDown
    Friend WithEvents Aceptar As Button
End Class
