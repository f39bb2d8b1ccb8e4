<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Vistas_Planta_Alzado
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        Me.Coordenada = New System.Windows.Forms.NumericUpDown()
        Me.CoordLB = New System.Windows.Forms.Label()
        Me.PlanoCB = New System.Windows.Forms.ComboBox()
        Me.Plano = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        CType(Me.Coordenada, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Aceptar
        '
        Me.Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Aceptar.Location = New System.Drawing.Point(123, 415)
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
        Me.Volver.Location = New System.Drawing.Point(42, 415)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 2
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'Coordenada
        '
        Me.Coordenada.DecimalPlaces = 3
        Me.Coordenada.Location = New System.Drawing.Point(83, 389)
        Me.Coordenada.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.Coordenada.Minimum = New Decimal(New Integer() {100000000, 0, 0, -2147483648})
        Me.Coordenada.Name = "Coordenada"
        Me.Coordenada.Size = New System.Drawing.Size(115, 20)
        Me.Coordenada.TabIndex = 3
        '
        'CoordLB
        '
        Me.CoordLB.AutoSize = True
        Me.CoordLB.Location = New System.Drawing.Point(12, 391)
        Me.CoordLB.Name = "CoordLB"
        Me.CoordLB.Size = New System.Drawing.Size(65, 13)
        Me.CoordLB.TabIndex = 4
        Me.CoordLB.Text = "Coordenada"
        '
        'PlanoCB
        '
        Me.PlanoCB.FormattingEnabled = True
        Me.PlanoCB.Items.AddRange(New Object() {"XY", "XZ", "YZ"})
        Me.PlanoCB.Location = New System.Drawing.Point(77, 12)
        Me.PlanoCB.Name = "PlanoCB"
        Me.PlanoCB.Size = New System.Drawing.Size(121, 21)
        Me.PlanoCB.TabIndex = 6
        '
        'Plano
        '
        Me.Plano.AutoSize = True
        Me.Plano.Location = New System.Drawing.Point(12, 15)
        Me.Plano.Name = "Plano"
        Me.Plano.Size = New System.Drawing.Size(34, 13)
        Me.Plano.TabIndex = 7
        Me.Plano.Text = "Plano"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(15, 42)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(183, 342)
        Me.ListBox1.TabIndex = 8
        '
        'Vistas_Planta_Alzado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(210, 450)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Plano)
        Me.Controls.Add(Me.PlanoCB)
        Me.Controls.Add(Me.CoordLB)
        Me.Controls.Add(Me.Coordenada)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Aceptar)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(226, 489)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(226, 489)
        Me.Name = "Vistas_Planta_Alzado"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.Coordenada, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
    Friend WithEvents Coordenada As System.Windows.Forms.NumericUpDown
    Friend WithEvents CoordLB As System.Windows.Forms.Label
    Friend WithEvents PlanoCB As System.Windows.Forms.ComboBox
    Friend WithEvents Plano As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
End Class
