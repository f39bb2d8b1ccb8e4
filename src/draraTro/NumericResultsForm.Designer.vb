<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumericResultsForm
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
        Me.ResultadosDG = New System.Windows.Forms.DataGridView()
        Me.Punto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abscisa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desplazamiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Giro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cortante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Momento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ResultadosDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ResultadosDG
        '
        Me.ResultadosDG.AllowUserToAddRows = False
        Me.ResultadosDG.AllowUserToDeleteRows = False
        Me.ResultadosDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultadosDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Punto, Me.Abscisa, Me.Desplazamiento, Me.Giro, Me.Cortante, Me.Momento})
        Me.ResultadosDG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultadosDG.Location = New System.Drawing.Point(0, 0)
        Me.ResultadosDG.Name = "ResultadosDG"
        Me.ResultadosDG.ReadOnly = True
        Me.ResultadosDG.RowHeadersVisible = False
        Me.ResultadosDG.Size = New System.Drawing.Size(584, 361)
        Me.ResultadosDG.TabIndex = 0
        '
        'Punto
        '
        Me.Punto.HeaderText = "Punto"
        Me.Punto.Name = "Punto"
        '
        'Abscisa
        '
        Me.Abscisa.HeaderText = "x (m)"
        Me.Abscisa.Name = "Abscisa"
        Me.Abscisa.Width = 70
        '
        'Desplazamiento
        '
        Me.Desplazamiento.HeaderText = "Δy (mm)"
        Me.Desplazamiento.Name = "Desplazamiento"
        Me.Desplazamiento.Width = 80
        '
        'Giro
        '
        Me.Giro.HeaderText = "θz (rad)"
        Me.Giro.Name = "Giro"
        Me.Giro.Width = 80
        '
        'Cortante
        '
        Me.Cortante.HeaderText = "V (tf)"
        Me.Cortante.Name = "Cortante"
        Me.Cortante.Width = 80
        '
        'Momento
        '
        Me.Momento.HeaderText = "M (tf·m)"
        Me.Momento.Name = "Momento"
        Me.Momento.Width = 80
        '
        'NumericResultsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.ResultadosDG)
        Me.MinimizeBox = False
        Me.Name = "NumericResultsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Resultados numéricos"
        CType(Me.ResultadosDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ResultadosDG As System.Windows.Forms.DataGridView
    Friend WithEvents Punto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Abscisa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desplazamiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Giro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cortante As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Momento As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
