<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ejes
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EjesXDG = New System.Windows.Forms.DataGridView()
        Me.NombreX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordenadaX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EjesYDG = New System.Windows.Forms.DataGridView()
        Me.NombreY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoordenadaY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cancelar = New System.Windows.Forms.Button()
        CType(Me.EjesXDG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EjesYDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ejes paralelos a X (y)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(232, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ejes paralelos a Y (x)"
        '
        'EjesXDG
        '
        Me.EjesXDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EjesXDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NombreX, Me.CoordenadaX})
        Me.EjesXDG.Location = New System.Drawing.Point(12, 25)
        Me.EjesXDG.Name = "EjesXDG"
        Me.EjesXDG.RowHeadersWidth = 25
        Me.EjesXDG.Size = New System.Drawing.Size(210, 250)
        Me.EjesXDG.TabIndex = 2
        '
        'NombreX
        '
        Me.NombreX.HeaderText = "Eje"
        Me.NombreX.Name = "NombreX"
        Me.NombreX.Width = 70
        '
        'CoordenadaX
        '
        Me.CoordenadaX.HeaderText = "Coordenada"
        Me.CoordenadaX.Name = "CoordenadaX"
        Me.CoordenadaX.Width = 90
        '
        'EjesYDG
        '
        Me.EjesYDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EjesYDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NombreY, Me.CoordenadaY})
        Me.EjesYDG.Location = New System.Drawing.Point(232, 25)
        Me.EjesYDG.Name = "EjesYDG"
        Me.EjesYDG.RowHeadersWidth = 25
        Me.EjesYDG.Size = New System.Drawing.Size(210, 250)
        Me.EjesYDG.TabIndex = 3
        '
        'NombreY
        '
        Me.NombreY.HeaderText = "Eje"
        Me.NombreY.Name = "NombreY"
        Me.NombreY.Width = 70
        '
        'CoordenadaY
        '
        Me.CoordenadaY.HeaderText = "Coordenada"
        Me.CoordenadaY.Name = "CoordenadaY"
        Me.CoordenadaY.Width = 90
        '
        'Aceptar
        '
        Me.Aceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Aceptar.Location = New System.Drawing.Point(286, 285)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(75, 23)
        Me.Aceptar.TabIndex = 4
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cancelar
        '
        Me.Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancelar.Location = New System.Drawing.Point(367, 285)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(75, 23)
        Me.Cancelar.TabIndex = 5
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'Ejes
        '
        Me.AcceptButton = Me.Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancelar
        Me.ClientSize = New System.Drawing.Size(454, 318)
        Me.Controls.Add(Me.Cancelar)
        Me.Controls.Add(Me.Aceptar)
        Me.Controls.Add(Me.EjesYDG)
        Me.Controls.Add(Me.EjesXDG)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ejes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ejes"
        CType(Me.EjesXDG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EjesYDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EjesXDG As System.Windows.Forms.DataGridView
    Friend WithEvents NombreX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordenadaX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EjesYDG As System.Windows.Forms.DataGridView
    Friend WithEvents NombreY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoordenadaY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cancelar As System.Windows.Forms.Button
End Class
