<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdicionarEstribosVert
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
        Me.DG = New System.Windows.Forms.DataGridView()
        Me.X_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y_column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Eliminar = New System.Windows.Forms.Button()
        Me.Adicionar = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG.BackgroundColor = System.Drawing.Color.White
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.X_column, Me.Y_column})
        Me.DG.Location = New System.Drawing.Point(12, 12)
        Me.DG.Name = "DG"
        Me.DG.RowHeadersVisible = False
        Me.DG.Size = New System.Drawing.Size(324, 165)
        Me.DG.TabIndex = 1
        '
        'X_column
        '
        Me.X_column.FillWeight = 80.0!
        Me.X_column.HeaderText = "Estribo #"
        Me.X_column.Name = "X_column"
        '
        'Y_column
        '
        Me.Y_column.FillWeight = 200.0!
        Me.Y_column.HeaderText = "Coordenadas (X,Y) (m)"
        Me.Y_column.Name = "Y_column"
        '
        'Eliminar
        '
        Me.Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Eliminar.Location = New System.Drawing.Point(180, 183)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.Size = New System.Drawing.Size(75, 23)
        Me.Eliminar.TabIndex = 2
        Me.Eliminar.Text = "Eliminar"
        Me.Eliminar.UseVisualStyleBackColor = True
        '
        'Adicionar
        '
        Me.Adicionar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Adicionar.Location = New System.Drawing.Point(261, 183)
        Me.Adicionar.Name = "Adicionar"
        Me.Adicionar.Size = New System.Drawing.Size(75, 23)
        Me.Adicionar.TabIndex = 3
        Me.Adicionar.Text = "Adicionar"
        Me.Adicionar.UseVisualStyleBackColor = True
        '
        'Volver
        '
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Volver.Location = New System.Drawing.Point(12, 183)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 4
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = True
        '
        'AdicionarEstribosVert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(348, 212)
        Me.Controls.Add(Me.Volver)
        Me.Controls.Add(Me.Adicionar)
        Me.Controls.Add(Me.Eliminar)
        Me.Controls.Add(Me.DG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(364, 251)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(364, 251)
        Me.Name = "AdicionarEstribosVert"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adicionar estribos"
        Me.TopMost = True
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DG As System.Windows.Forms.DataGridView
    Friend WithEvents X_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y_column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Eliminar As System.Windows.Forms.Button
    Friend WithEvents Adicionar As System.Windows.Forms.Button
    Friend WithEvents Volver As System.Windows.Forms.Button
End Class
