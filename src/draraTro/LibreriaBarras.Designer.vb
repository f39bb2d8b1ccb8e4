<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LibreriaBarras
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
        Me.Metrico = New System.Windows.Forms.Button()
        Me.Pulgadas = New System.Windows.Forms.Button()
        Me.Octavos = New System.Windows.Forms.Button()
        Me.Milimetradas = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Metrico
        '
        Me.Metrico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Metrico.Location = New System.Drawing.Point(12, 41)
        Me.Metrico.Name = "Metrico"
        Me.Metrico.Size = New System.Drawing.Size(164, 23)
        Me.Metrico.TabIndex = 0
        Me.Metrico.Text = "Barras sistema métrico"
        Me.Metrico.UseVisualStyleBackColor = True
        '
        'Pulgadas
        '
        Me.Pulgadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Pulgadas.Location = New System.Drawing.Point(12, 70)
        Me.Pulgadas.Name = "Pulgadas"
        Me.Pulgadas.Size = New System.Drawing.Size(164, 23)
        Me.Pulgadas.TabIndex = 1
        Me.Pulgadas.Text = "Barras en pulgadas"
        Me.Pulgadas.UseVisualStyleBackColor = True
        '
        'Octavos
        '
        Me.Octavos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Octavos.Location = New System.Drawing.Point(12, 12)
        Me.Octavos.Name = "Octavos"
        Me.Octavos.Size = New System.Drawing.Size(164, 23)
        Me.Octavos.TabIndex = 2
        Me.Octavos.Text = "Barras en octavos de pulgada"
        Me.Octavos.UseVisualStyleBackColor = True
        '
        'Milimetradas
        '
        Me.Milimetradas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Milimetradas.Location = New System.Drawing.Point(12, 99)
        Me.Milimetradas.Name = "Milimetradas"
        Me.Milimetradas.Size = New System.Drawing.Size(164, 23)
        Me.Milimetradas.TabIndex = 3
        Me.Milimetradas.Text = "Barras milimetradas"
        Me.Milimetradas.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(109, 128)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(67, 23)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Volver"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'LibreriaBarras
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(190, 159)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Milimetradas)
        Me.Controls.Add(Me.Octavos)
        Me.Controls.Add(Me.Pulgadas)
        Me.Controls.Add(Me.Metrico)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximumSize = New System.Drawing.Size(206, 198)
        Me.MinimumSize = New System.Drawing.Size(206, 198)
        Me.Name = "LibreriaBarras"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Metrico As System.Windows.Forms.Button
    Friend WithEvents Pulgadas As System.Windows.Forms.Button
    Friend WithEvents Octavos As System.Windows.Forms.Button
    Friend WithEvents Milimetradas As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

End Class
