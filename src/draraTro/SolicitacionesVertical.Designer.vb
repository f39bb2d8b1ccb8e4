<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SolicitacionesVertical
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

        Me.DG = New System.Windows.Forms.DataGridView()
        Me.Nivel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.P1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.V1_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.V2_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M1_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M2_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.P2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.V1_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.V2_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M1_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M2_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboCB = New System.Windows.Forms.ComboBox()
        Me.EditarTodas = New System.Windows.Forms.Button()
        Me.Volver = New System.Windows.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.BackgroundColor = System.Drawing.Color.White
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nivel, Me.P1, Me.V1_1, Me.V2_1, Me.T1, Me.M1_1, Me.M2_1, Me.P2, Me.V1_2, Me.V2_2, Me.T2, Me.M1_2, Me.M2_2})
        Me.DG.Location = New System.Drawing.Point(12, 42)
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.RowHeadersVisible = False
        Me.DG.Size = New System.Drawing.Size(916, 240)
        Me.DG.TabIndex = 0
        '
        'Nivel
        '
        Me.Nivel.HeaderText = "Nivel"
        Me.Nivel.Name = "Nivel"
        Me.Nivel.Width = 70
        '
        'P1
        '
        Me.P1.HeaderText = "P"
        Me.P1.Name = "P1"
        Me.P1.Width = 70
        '
        'V1_1
        '
        Me.V1_1.HeaderText = "V1"
        Me.V1_1.Name = "V1_1"
        Me.V1_1.Width = 70
        '
        'V2_1
        '
        Me.V2_1.HeaderText = "V2"
        Me.V2_1.Name = "V2_1"
        Me.V2_1.Width = 70
        '
        'T1
        '
        Me.T1.HeaderText = "T"
        Me.T1.Name = "T1"
        Me.T1.Width = 70
        '
        'M1_1
        '
        Me.M1_1.HeaderText = "M1"
        Me.M1_1.Name = "M1_1"
        Me.M1_1.Width = 70
        '
        'M2_1
        '
        Me.M2_1.HeaderText = "M2"
        Me.M2_1.Name = "M2_1"
        Me.M2_1.Width = 70
        '
        'P2
        '
        Me.P2.HeaderText = "P"
        Me.P2.Name = "P2"
        Me.P2.Width = 70
        '
        'V1_2
        '
        Me.V1_2.HeaderText = "V1"
        Me.V1_2.Name = "V1_2"
        Me.V1_2.Width = 70
        '
        'V2_2
        '
        Me.V2_2.HeaderText = "V2"
        Me.V2_2.Name = "V2_2"
        Me.V2_2.Width = 70
        '
        'T2
        '
        Me.T2.HeaderText = "T"
        Me.T2.Name = "T2"
        Me.T2.Width = 70
        '
        'M1_2
        '
        Me.M1_2.HeaderText = "M1"
        Me.M1_2.Name = "M1_2"
        Me.M1_2.Width = 70
        '
        'M2_2
        '
        Me.M2_2.HeaderText = "M2"
        Me.M2_2.Name = "M2_2"
        Me.M2_2.Width = 70
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Combinación"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        '
        'ComboCB
        '
        Me.ComboCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCB.Location = New System.Drawing.Point(85, 12)
        Me.ComboCB.Size = New System.Drawing.Size(121, 21)
        Me.ComboCB.Name = "ComboCB"
        Me.ComboCB.TabIndex = 2
        '
        'Volver
        '
        Me.Volver.BackColor = System.Drawing.Color.White
        Me.Volver.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Volver.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Volver.Location = New System.Drawing.Point(853, 295)
        Me.Volver.Name = "Volver"
        Me.Volver.Size = New System.Drawing.Size(75, 23)
        Me.Volver.TabIndex = 3
        Me.Volver.Text = "Volver"
        Me.Volver.UseVisualStyleBackColor = False
        '
        'EditarTodas
        '
        Me.EditarTodas.BackColor = System.Drawing.Color.White
        Me.EditarTodas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EditarTodas.Location = New System.Drawing.Point(772, 295)
        Me.EditarTodas.Name = "EditarTodas"
        Me.EditarTodas.Size = New System.Drawing.Size(75, 23)
        Me.EditarTodas.TabIndex = 4
        Me.EditarTodas.Text = "Editar todas"
        Me.EditarTodas.UseVisualStyleBackColor = False
        '
        'SolicitacionesVertical
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Volver
        Me.ClientSize = New System.Drawing.Size(940, 330)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboCB)
        Me.Controls.Add(Me.EditarTodas)
        Me.Controls.Add(Me.Volver)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SolicitacionesVertical"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Solicitaciones"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DG As DataGridView
    Friend WithEvents Nivel As DataGridViewTextBoxColumn
    Friend WithEvents P1 As DataGridViewTextBoxColumn
    Friend WithEvents V1_1 As DataGridViewTextBoxColumn
    Friend WithEvents V2_1 As DataGridViewTextBoxColumn
    Friend WithEvents T1 As DataGridViewTextBoxColumn
    Friend WithEvents M1_1 As DataGridViewTextBoxColumn
    Friend WithEvents M2_1 As DataGridViewTextBoxColumn
    Friend WithEvents P2 As DataGridViewTextBoxColumn
    Friend WithEvents V1_2 As DataGridViewTextBoxColumn
    Friend WithEvents V2_2 As DataGridViewTextBoxColumn
    Friend WithEvents T2 As DataGridViewTextBoxColumn
    Friend WithEvents M1_2 As DataGridViewTextBoxColumn
    Friend WithEvents M2_2 As DataGridViewTextBoxColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboCB As ComboBox
    Friend WithEvents EditarTodas As Button
    Friend WithEvents Volver As Button
End Class
