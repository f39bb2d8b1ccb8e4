<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Arreglo_barras
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BaseTB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AlturaTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CentroXTB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CentroYTB = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FilasUD = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ColumnasUD = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RotacionTB = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BarraCMB = New System.Windows.Forms.ComboBox()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Aceptar = New System.Windows.Forms.Button()

        CType(Me.FilasUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnasUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Base ("
        Me.Label1.AutoSize = True
        '
        'BaseTB
        '
        Me.BaseTB.Location = New System.Drawing.Point(180, 12)
        Me.BaseTB.Name = "BaseTB"
        Me.BaseTB.Size = New System.Drawing.Size(110, 20)
        Me.BaseTB.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Altura ("
        Me.Label2.AutoSize = True
        '
        'AlturaTB
        '
        Me.AlturaTB.Location = New System.Drawing.Point(180, 40)
        Me.AlturaTB.Name = "AlturaTB"
        Me.AlturaTB.Size = New System.Drawing.Size(110, 20)
        Me.AlturaTB.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Centro X "
        Me.Label3.AutoSize = True
        '
        'CentroXTB
        '
        Me.CentroXTB.Location = New System.Drawing.Point(180, 68)
        Me.CentroXTB.Name = "CentroXTB"
        Me.CentroXTB.Size = New System.Drawing.Size(110, 20)
        Me.CentroXTB.Text = "0"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Centro Y "
        Me.Label4.AutoSize = True
        '
        'CentroYTB
        '
        Me.CentroYTB.Location = New System.Drawing.Point(180, 96)
        Me.CentroYTB.Name = "CentroYTB"
        Me.CentroYTB.Size = New System.Drawing.Size(110, 20)
        Me.CentroYTB.Text = "0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Cantidad de filas"
        Me.Label5.AutoSize = True
        '
        'FilasUD
        '
        Me.FilasUD.Location = New System.Drawing.Point(180, 124)
        Me.FilasUD.Name = "FilasUD"
        Me.FilasUD.Size = New System.Drawing.Size(110, 20)
        Me.FilasUD.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.FilasUD.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.FilasUD.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Cantidad de columnas"
        Me.Label6.AutoSize = True
        '
        'ColumnasUD
        '
        Me.ColumnasUD.Location = New System.Drawing.Point(180, 152)
        Me.ColumnasUD.Name = "ColumnasUD"
        Me.ColumnasUD.Size = New System.Drawing.Size(110, 20)
        Me.ColumnasUD.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ColumnasUD.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.ColumnasUD.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Rotación (en 0,0) (°)"
        Me.Label7.AutoSize = True
        '
        'RotacionTB
        '
        Me.RotacionTB.Location = New System.Drawing.Point(180, 180)
        Me.RotacionTB.Name = "RotacionTB"
        Me.RotacionTB.Size = New System.Drawing.Size(110, 20)
        Me.RotacionTB.Text = "0"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Diámetro refuerzo (#)"
        Me.Label8.AutoSize = True
        '
        'BarraCMB
        '
        Me.BarraCMB.Location = New System.Drawing.Point(180, 208)
        Me.BarraCMB.Name = "BarraCMB"
        Me.BarraCMB.Size = New System.Drawing.Size(110, 20)
        Me.BarraCMB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Volver
        '
        Me.Volver.Location = New System.Drawing.Point(10, 245)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(100, 28)
        Me.Volver.Text = "Volver"
        '
        'Aceptar
        '
        Me.Aceptar.Location = New System.Drawing.Point(190, 245)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(100, 28)
        Me.Aceptar.Text = "Aceptar"
        '
        'Arreglo_barras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 285)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.BarraCMB)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.RotacionTB)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ColumnasUD)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.FilasUD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CentroYTB)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CentroXTB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AlturaTB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BaseTB)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Arreglo_barras"
        Me.Text = "Arreglo de barras"
        CType(Me.FilasUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnasUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BaseTB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AlturaTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CentroXTB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CentroYTB As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FilasUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColumnasUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RotacionTB As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BarraCMB As System.Windows.Forms.ComboBox
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Aceptar As System.Windows.Forms.Button

End Class
