<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NuevoProyectoColab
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
        Me.NombreTB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MiembrosDG = New System.Windows.Forms.DataGridView()
        Me.CorreoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PermisoCol = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SubirCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EliminarCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ArchivosCLB = New System.Windows.Forms.CheckedListBox()
        Me.Guardar = New System.Windows.Forms.Button()
        CType(Me.MiembrosDG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre del proyecto"
        '
        'NombreTB
        '
        Me.NombreTB.Location = New System.Drawing.Point(12, 30)
        Me.NombreTB.Name = "NombreTB"
        Me.NombreTB.Size = New System.Drawing.Size(300, 20)
        Me.NombreTB.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Miembros"
        '
        'MiembrosDG
        '
        Me.MiembrosDG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MiembrosDG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CorreoCol, Me.PermisoCol, Me.SubirCol, Me.EliminarCol})
        Me.MiembrosDG.Location = New System.Drawing.Point(12, 80)
        Me.MiembrosDG.Name = "MiembrosDG"
        Me.MiembrosDG.Size = New System.Drawing.Size(460, 150)
        Me.MiembrosDG.TabIndex = 3
        '
        'CorreoCol
        '
        Me.CorreoCol.HeaderText = "Correo"
        Me.CorreoCol.Name = "CorreoCol"
        Me.CorreoCol.Width = 180
        '
        'PermisoCol
        '
        Me.PermisoCol.HeaderText = "Permiso"
        Me.PermisoCol.Items.AddRange(New Object() {"Editar", "Comentar", "Solo lectura"})
        Me.PermisoCol.Name = "PermisoCol"
        '
        'SubirCol
        '
        Me.SubirCol.HeaderText = "Subir archivos"
        Me.SubirCol.Name = "SubirCol"
        Me.SubirCol.Width = 60
        '
        'EliminarCol
        '
        Me.EliminarCol.HeaderText = "Eliminar archivos"
        Me.EliminarCol.Name = "EliminarCol"
        Me.EliminarCol.Width = 60
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Archivos del proyecto"
        '
        'ArchivosCLB
        '
        Me.ArchivosCLB.CheckOnClick = True
        Me.ArchivosCLB.Location = New System.Drawing.Point(12, 258)
        Me.ArchivosCLB.Name = "ArchivosCLB"
        Me.ArchivosCLB.Size = New System.Drawing.Size(460, 124)
        Me.ArchivosCLB.TabIndex = 5
        '
        'Guardar
        '
        Me.Guardar.BackColor = System.Drawing.Color.DodgerBlue
        Me.Guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Guardar.ForeColor = System.Drawing.Color.White
        Me.Guardar.Location = New System.Drawing.Point(352, 392)
        Me.Guardar.Name = "Guardar"
        Me.Guardar.Size = New System.Drawing.Size(120, 25)
        Me.Guardar.TabIndex = 6
        Me.Guardar.Text = "GUARDAR"
        Me.Guardar.UseVisualStyleBackColor = False
        '
        'NuevoProyectoColab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(484, 428)
        Me.Controls.Add(Me.Guardar)
        Me.Controls.Add(Me.ArchivosCLB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MiembrosDG)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NombreTB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NuevoProyectoColab"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Proyecto colaborativo"
        CType(Me.MiembrosDG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NombreTB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MiembrosDG As System.Windows.Forms.DataGridView
    Friend WithEvents CorreoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PermisoCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SubirCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EliminarCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ArchivosCLB As System.Windows.Forms.CheckedListBox
    Friend WithEvents Guardar As System.Windows.Forms.Button
End Class
