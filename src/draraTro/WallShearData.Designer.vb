<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WallShearData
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
        Me.ResultsDGTop = New System.Windows.Forms.DataGridView()
        Me.Col0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Resumen = New System.Windows.Forms.ListBox()
        Me.Volver = New System.Windows.Forms.Button()
        CType(Me.ResultsDGTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ResultsDGTop
        '
        Me.ResultsDGTop.AllowUserToAddRows = False
        Me.ResultsDGTop.AllowUserToDeleteRows = False
        Me.ResultsDGTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsDGTop.BackgroundColor = System.Drawing.Color.White
        Me.ResultsDGTop.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDGTop.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col0, Me.Col1, Me.Col2, Me.Col3, Me.Col4, Me.Col5, Me.Col6, Me.Col7, Me.Col8, Me.Col9, Me.Col10, Me.Col11, Me.Col12, Me.Col13})
        Me.ResultsDGTop.Location = New System.Drawing.Point(12, 12)
        Me.ResultsDGTop.Name = "ResultsDGTop"
        Me.ResultsDGTop.ReadOnly = True
        Me.ResultsDGTop.RowHeadersVisible = False
        Me.ResultsDGTop.Size = New System.Drawing.Size(960, 330)
        Me.ResultsDGTop.TabIndex = 0
        '
        'Col0
        '
        Me.Col0.HeaderText = "Muro"
        Me.Col0.Name = "Col0"
        Me.Col0.ReadOnly = True
        Me.Col0.Width = 60
        '
        'Col1
        '
        Me.Col1.HeaderText = "ɸVn en el plano"
        Me.Col1.Name = "Col1"
        Me.Col1.ReadOnly = True
        Me.Col1.Width = 60
        '
        'Col2
        '
        Me.Col2.HeaderText = "ɸVn fuera del plano"
        Me.Col2.Name = "Col2"
        Me.Col2.ReadOnly = True
        Me.Col2.Width = 60
        '
        'Col3
        '
        Me.Col3.HeaderText = "ɸ"
        Me.Col3.Name = "Col3"
        Me.Col3.ReadOnly = True
        Me.Col3.Width = 60
        '
        'Col4
        '
        Me.Col4.HeaderText = "Vu+"
        Me.Col4.Name = "Col4"
        Me.Col4.ReadOnly = True
        Me.Col4.Width = 60
        '
        'Col5
        '
        Me.Col5.HeaderText = "Vu-"
        Me.Col5.Name = "Col5"
        Me.Col5.ReadOnly = True
        Me.Col5.Width = 60
        '
        'Col6
        '
        Me.Col6.HeaderText = "Capas"
        Me.Col6.Name = "Col6"
        Me.Col6.ReadOnly = True
        Me.Col6.Width = 60
        '
        'Col7
        '
        Me.Col7.HeaderText = "Vu > 0.17√f'c Acv"
        Me.Col7.Name = "Col7"
        Me.Col7.ReadOnly = True
        Me.Col7.Width = 60
        '
        'Col8
        '
        Me.Col8.HeaderText = "ρt"
        Me.Col8.Name = "Col8"
        Me.Col8.ReadOnly = True
        Me.Col8.Width = 60
        '
        'Col9
        '
        Me.Col9.HeaderText = "ρt fuera del plano"
        Me.Col9.Name = "Col9"
        Me.Col9.ReadOnly = True
        Me.Col9.Width = 60
        '
        'Col10
        '
        Me.Col10.HeaderText = "ρ mínima"
        Me.Col10.Name = "Col10"
        Me.Col10.ReadOnly = True
        Me.Col10.Width = 60
        '
        'Col11
        '
        Me.Col11.HeaderText = "Vu/ɸVn en el plano"
        Me.Col11.Name = "Col11"
        Me.Col11.ReadOnly = True
        Me.Col11.Width = 60
        '
        'Col12
        '
        Me.Col12.HeaderText = "Vu/ɸVn fuera del plano"
        Me.Col12.Name = "Col12"
        Me.Col12.ReadOnly = True
        Me.Col12.Width = 60
        '
        'Col13
        '
        Me.Col13.HeaderText = "Suma"
        Me.Col13.Name = "Col13"
        Me.Col13.ReadOnly = True
        Me.Col13.Width = 60
        '
        'Resumen
        '
        Me.Resumen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Resumen.HorizontalScrollbar = True
        Me.Resumen.Location = New System.Drawing.Point(12, 350)
        Me.Resumen.Name = "Resumen"
        Me.Resumen.Size = New System.Drawing.Size(879, 95)
        Me.Resumen.TabIndex = 1
        '
        'Volver
        '
        Me.Volver.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(897, 422)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 2
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'WallShearData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(984, 457)
        Me.Controls.Add(Me.ResultsDGTop)
        Me.Controls.Add(Me.Resumen)
        Me.Controls.Add(Me.Volver)
        Me.Name = "WallShearData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Diseño a cortante de muros"
        CType(Me.ResultsDGTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ResultsDGTop As DataGridView
    Friend WithEvents Col0 As DataGridViewTextBoxColumn
    Friend WithEvents Col1 As DataGridViewTextBoxColumn
    Friend WithEvents Col2 As DataGridViewTextBoxColumn
    Friend WithEvents Col3 As DataGridViewTextBoxColumn
    Friend WithEvents Col4 As DataGridViewTextBoxColumn
    Friend WithEvents Col5 As DataGridViewTextBoxColumn
    Friend WithEvents Col6 As DataGridViewTextBoxColumn
    Friend WithEvents Col7 As DataGridViewTextBoxColumn
    Friend WithEvents Col8 As DataGridViewTextBoxColumn
    Friend WithEvents Col9 As DataGridViewTextBoxColumn
    Friend WithEvents Col10 As DataGridViewTextBoxColumn
    Friend WithEvents Col11 As DataGridViewTextBoxColumn
    Friend WithEvents Col12 As DataGridViewTextBoxColumn
    Friend WithEvents Col13 As DataGridViewTextBoxColumn
    Friend WithEvents Resumen As ListBox
    Friend WithEvents Volver As Button
End Class
