<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrearColumnas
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
        Me.Nombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CoordX = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CoordY = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Angulo = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Elevacion = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Pisos = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Fc = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Forma = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Base = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Altura = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Factor = New System.Windows.Forms.NumericUpDown()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()
        CType(Me.CoordX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Angulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Elevacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pisos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Altura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Factor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre"
        '
        'Nombre
        '
        Me.Nombre.Location = New System.Drawing.Point(130, 12)
        Me.Nombre.Name = "Nombre"
        Me.Nombre.Size = New System.Drawing.Size(120, 20)
        Me.Nombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Coordenada X (m)"
        '
        'CoordX
        '
        Me.CoordX.DecimalPlaces = 3
        Me.CoordX.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.CoordX.Location = New System.Drawing.Point(130, 38)
        Me.CoordX.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CoordX.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.CoordX.Name = "CoordX"
        Me.CoordX.Size = New System.Drawing.Size(120, 20)
        Me.CoordX.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Coordenada Y (m)"
        '
        'CoordY
        '
        Me.CoordY.DecimalPlaces = 3
        Me.CoordY.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.CoordY.Location = New System.Drawing.Point(130, 64)
        Me.CoordY.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.CoordY.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.CoordY.Name = "CoordY"
        Me.CoordY.Size = New System.Drawing.Size(120, 20)
        Me.CoordY.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Ángulo (°)"
        '
        'Angulo
        '
        Me.Angulo.DecimalPlaces = 1
        Me.Angulo.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Angulo.Location = New System.Drawing.Point(130, 90)
        Me.Angulo.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.Angulo.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.Angulo.Name = "Angulo"
        Me.Angulo.Size = New System.Drawing.Size(120, 20)
        Me.Angulo.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Elevación base (m)"
        '
        'Elevacion
        '
        Me.Elevacion.DecimalPlaces = 3
        Me.Elevacion.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Elevacion.Location = New System.Drawing.Point(130, 116)
        Me.Elevacion.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Elevacion.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.Elevacion.Name = "Elevacion"
        Me.Elevacion.Size = New System.Drawing.Size(120, 20)
        Me.Elevacion.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Número de pisos"
        '
        'Pisos
        '
        Me.Pisos.Location = New System.Drawing.Point(130, 142)
        Me.Pisos.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Pisos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Pisos.Name = "Pisos"
        Me.Pisos.Size = New System.Drawing.Size(120, 20)
        Me.Pisos.TabIndex = 11
        Me.Pisos.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "f'c (MPa)"
        '
        'Fc
        '
        Me.Fc.DecimalPlaces = 1
        Me.Fc.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.Fc.Location = New System.Drawing.Point(130, 168)
        Me.Fc.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.Fc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Fc.Name = "Fc"
        Me.Fc.Size = New System.Drawing.Size(120, 20)
        Me.Fc.TabIndex = 13
        Me.Fc.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Forma"
        '
        'Forma
        '
        Me.Forma.Location = New System.Drawing.Point(130, 194)
        Me.Forma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Forma.FormattingEnabled = True
        Me.Forma.Items.AddRange(New Object() {"Rectangular", "Circular", "Personalizada"})
        Me.Forma.Name = "Forma"
        Me.Forma.Size = New System.Drawing.Size(120, 20)
        Me.Forma.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Base / diámetro (m)"
        '
        'Base
        '
        Me.Base.DecimalPlaces = 3
        Me.Base.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Base.Location = New System.Drawing.Point(130, 220)
        Me.Base.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Base.Name = "Base"
        Me.Base.Size = New System.Drawing.Size(120, 20)
        Me.Base.TabIndex = 17
        Me.Base.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Altura (m)"
        '
        'Altura
        '
        Me.Altura.DecimalPlaces = 3
        Me.Altura.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Altura.Location = New System.Drawing.Point(130, 246)
        Me.Altura.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.Altura.Name = "Altura"
        Me.Altura.Size = New System.Drawing.Size(120, 20)
        Me.Altura.TabIndex = 19
        Me.Altura.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 275)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Factor de área"
        '
        'Factor
        '
        Me.Factor.DecimalPlaces = 2
        Me.Factor.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.Factor.Location = New System.Drawing.Point(130, 272)
        Me.Factor.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Factor.Name = "Factor"
        Me.Factor.Size = New System.Drawing.Size(120, 20)
        Me.Factor.TabIndex = 21
        Me.Factor.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Aceptar
        '
        Me.Aceptar.BackColor = System.Drawing.Color.White
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Aceptar.Location = New System.Drawing.Point(175, 304)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 22
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = False
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(94, 304)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 23
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'CrearColumnas
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(262, 339)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Nombre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CoordX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CoordY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Angulo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Elevacion)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Pisos)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Fc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Forma)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Base)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Altura)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Factor)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "CrearColumnas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Crear columna"
        CType(Me.CoordX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Angulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Elevacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pisos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Altura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Factor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Nombre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CoordX As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents CoordY As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Angulo As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Elevacion As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents Pisos As NumericUpDown
    Friend WithEvents Label7 As Label
    Friend WithEvents Fc As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents Forma As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Base As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents Altura As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents Factor As NumericUpDown
    Friend WithEvents Volver As Button
    Friend WithEvents Aceptar As Button
End Class
