<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShearDesignBeams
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
        Me.SolicitacionesVigasDG_ENV = New System.Windows.Forms.DataGridView()
        Me.Cerrar = New System.Windows.Forms.Button()
        CType(Me.SolicitacionesVigasDG_ENV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SolicitacionesVigasDG_ENV
        '
        Me.SolicitacionesVigasDG_ENV.AllowUserToAddRows = False
        Me.SolicitacionesVigasDG_ENV.AllowUserToDeleteRows = False
        Me.SolicitacionesVigasDG_ENV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SolicitacionesVigasDG_ENV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SolicitacionesVigasDG_ENV.Location = New System.Drawing.Point(12, 12)
        Me.SolicitacionesVigasDG_ENV.Name = "SolicitacionesVigasDG_ENV"
        Me.SolicitacionesVigasDG_ENV.ReadOnly = True
        Me.SolicitacionesVigasDG_ENV.RowHeadersWidth = 70
        Me.SolicitacionesVigasDG_ENV.Size = New System.Drawing.Size(660, 240)
        Me.SolicitacionesVigasDG_ENV.TabIndex = 0
        '
        'Cerrar
        '
        Me.Cerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cerrar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Cerrar.Location = New System.Drawing.Point(597, 262)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(75, 23)
        Me.Cerrar.TabIndex = 1
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = True
        '
        'ShearDesignBeams
        '
        Me.AcceptButton = Me.Cerrar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 297)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.SolicitacionesVigasDG_ENV)
        Me.MinimizeBox = False
        Me.Name = "ShearDesignBeams"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cortante por capacidad"
        CType(Me.SolicitacionesVigasDG_ENV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SolicitacionesVigasDG_ENV As System.Windows.Forms.DataGridView
    Friend WithEvents Cerrar As System.Windows.Forms.Button
End Class
