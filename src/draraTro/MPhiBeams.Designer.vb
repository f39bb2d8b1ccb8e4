<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MPhiBeams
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
        Me.MPhiPanel = New System.Windows.Forms.Panel()
        Me.T_Phi = New System.Windows.Forms.Label()
        Me.Phi = New System.Windows.Forms.Label()
        Me.T_Vc = New System.Windows.Forms.Label()
        Me.Vc = New System.Windows.Forms.Label()
        Me.T_Vs = New System.Windows.Forms.Label()
        Me.Vs = New System.Windows.Forms.Label()
        Me.T_VuLb = New System.Windows.Forms.Label()
        Me.VuLb = New System.Windows.Forms.Label()
        Me.T_TnLB = New System.Windows.Forms.Label()
        Me.TnLB = New System.Windows.Forms.Label()
        Me.T_PhiTnLB = New System.Windows.Forms.Label()
        Me.PhiTnLB = New System.Windows.Forms.Label()
        Me.T_TuLb = New System.Windows.Forms.Label()
        Me.TuLb = New System.Windows.Forms.Label()
        Me.T_EstribosTorsionLB = New System.Windows.Forms.Label()
        Me.EstribosTorsionLB = New System.Windows.Forms.Label()
        Me.T_LongTorsionLB = New System.Windows.Forms.Label()
        Me.LongTorsionLB = New System.Windows.Forms.Label()
        Me.T_ThetaTnLB = New System.Windows.Forms.Label()
        Me.ThetaTnLB = New System.Windows.Forms.Label()
        Me.T_EsfuerzoVuLB = New System.Windows.Forms.Label()
        Me.EsfuerzoVuLB = New System.Windows.Forms.Label()
        Me.T_EsfuerzoTuLB = New System.Windows.Forms.Label()
        Me.EsfuerzoTuLB = New System.Windows.Forms.Label()
        Me.T_EsfuerzoResLB = New System.Windows.Forms.Label()
        Me.EsfuerzoResLB = New System.Windows.Forms.Label()
        Me.T_EsfuerzoLímite = New System.Windows.Forms.Label()
        Me.EsfuerzoLímite = New System.Windows.Forms.Label()
        Me.T_DeflexionLB = New System.Windows.Forms.Label()
        Me.DeflexionLB = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MPhiPanel
        '
        Me.MPhiPanel.BackColor = System.Drawing.Color.White
        Me.MPhiPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MPhiPanel.Location = New System.Drawing.Point(12, 12)
        Me.MPhiPanel.Name = "MPhiPanel"
        Me.MPhiPanel.Size = New System.Drawing.Size(420, 360)
        Me.MPhiPanel.TabIndex = 0
        '
        'T_Phi
        '
        Me.T_Phi.AutoSize = True
        Me.T_Phi.Location = New System.Drawing.Point(445, 12)
        Me.T_Phi.Name = "T_Phi"
        Me.T_Phi.TabIndex = 1
        Me.T_Phi.Text = "φ cortante"
        '
        'Phi
        '
        Me.Phi.AutoSize = True
        Me.Phi.Location = New System.Drawing.Point(600, 12)
        Me.Phi.Name = "Phi"
        Me.Phi.TabIndex = 2
        Me.Phi.Text = "-"
        '
        'T_Vc
        '
        Me.T_Vc.AutoSize = True
        Me.T_Vc.Location = New System.Drawing.Point(445, 36)
        Me.T_Vc.Name = "T_Vc"
        Me.T_Vc.TabIndex = 3
        Me.T_Vc.Text = "φVc"
        '
        'Vc
        '
        Me.Vc.AutoSize = True
        Me.Vc.Location = New System.Drawing.Point(600, 36)
        Me.Vc.Name = "Vc"
        Me.Vc.TabIndex = 4
        Me.Vc.Text = "-"
        '
        'T_Vs
        '
        Me.T_Vs.AutoSize = True
        Me.T_Vs.Location = New System.Drawing.Point(445, 60)
        Me.T_Vs.Name = "T_Vs"
        Me.T_Vs.TabIndex = 5
        Me.T_Vs.Text = "φVs"
        '
        'Vs
        '
        Me.Vs.AutoSize = True
        Me.Vs.Location = New System.Drawing.Point(600, 60)
        Me.Vs.Name = "Vs"
        Me.Vs.TabIndex = 6
        Me.Vs.Text = "-"
        '
        'T_VuLb
        '
        Me.T_VuLb.AutoSize = True
        Me.T_VuLb.Location = New System.Drawing.Point(445, 84)
        Me.T_VuLb.Name = "T_VuLb"
        Me.T_VuLb.TabIndex = 7
        Me.T_VuLb.Text = "Vu"
        '
        'VuLb
        '
        Me.VuLb.AutoSize = True
        Me.VuLb.Location = New System.Drawing.Point(600, 84)
        Me.VuLb.Name = "VuLb"
        Me.VuLb.TabIndex = 8
        Me.VuLb.Text = "-"
        '
        'T_TnLB
        '
        Me.T_TnLB.AutoSize = True
        Me.T_TnLB.Location = New System.Drawing.Point(445, 108)
        Me.T_TnLB.Name = "T_TnLB"
        Me.T_TnLB.TabIndex = 9
        Me.T_TnLB.Text = "φTn"
        '
        'TnLB
        '
        Me.TnLB.AutoSize = True
        Me.TnLB.Location = New System.Drawing.Point(600, 108)
        Me.TnLB.Name = "TnLB"
        Me.TnLB.TabIndex = 10
        Me.TnLB.Text = "-"
        '
        'T_PhiTnLB
        '
        Me.T_PhiTnLB.AutoSize = True
        Me.T_PhiTnLB.Location = New System.Drawing.Point(445, 132)
        Me.T_PhiTnLB.Name = "T_PhiTnLB"
        Me.T_PhiTnLB.TabIndex = 11
        Me.T_PhiTnLB.Text = "(φ="
        '
        'PhiTnLB
        '
        Me.PhiTnLB.AutoSize = True
        Me.PhiTnLB.Location = New System.Drawing.Point(600, 132)
        Me.PhiTnLB.Name = "PhiTnLB"
        Me.PhiTnLB.TabIndex = 12
        Me.PhiTnLB.Text = "-"
        '
        'T_TuLb
        '
        Me.T_TuLb.AutoSize = True
        Me.T_TuLb.Location = New System.Drawing.Point(445, 156)
        Me.T_TuLb.Name = "T_TuLb"
        Me.T_TuLb.TabIndex = 13
        Me.T_TuLb.Text = "Tu"
        '
        'TuLb
        '
        Me.TuLb.AutoSize = True
        Me.TuLb.Location = New System.Drawing.Point(600, 156)
        Me.TuLb.Name = "TuLb"
        Me.TuLb.TabIndex = 14
        Me.TuLb.Text = "-"
        '
        'T_EstribosTorsionLB
        '
        Me.T_EstribosTorsionLB.AutoSize = True
        Me.T_EstribosTorsionLB.Location = New System.Drawing.Point(445, 180)
        Me.T_EstribosTorsionLB.Name = "T_EstribosTorsionLB"
        Me.T_EstribosTorsionLB.TabIndex = 15
        Me.T_EstribosTorsionLB.Text = "At torsión (cm²)"
        '
        'EstribosTorsionLB
        '
        Me.EstribosTorsionLB.AutoSize = True
        Me.EstribosTorsionLB.Location = New System.Drawing.Point(600, 180)
        Me.EstribosTorsionLB.Name = "EstribosTorsionLB"
        Me.EstribosTorsionLB.TabIndex = 16
        Me.EstribosTorsionLB.Text = "-"
        '
        'T_LongTorsionLB
        '
        Me.T_LongTorsionLB.AutoSize = True
        Me.T_LongTorsionLB.Location = New System.Drawing.Point(445, 204)
        Me.T_LongTorsionLB.Name = "T_LongTorsionLB"
        Me.T_LongTorsionLB.TabIndex = 17
        Me.T_LongTorsionLB.Text = "Al torsión (cm²)"
        '
        'LongTorsionLB
        '
        Me.LongTorsionLB.AutoSize = True
        Me.LongTorsionLB.Location = New System.Drawing.Point(600, 204)
        Me.LongTorsionLB.Name = "LongTorsionLB"
        Me.LongTorsionLB.TabIndex = 18
        Me.LongTorsionLB.Text = "-"
        '
        'T_ThetaTnLB
        '
        Me.T_ThetaTnLB.AutoSize = True
        Me.T_ThetaTnLB.Location = New System.Drawing.Point(445, 228)
        Me.T_ThetaTnLB.Name = "T_ThetaTnLB"
        Me.T_ThetaTnLB.TabIndex = 19
        Me.T_ThetaTnLB.Text = "θ (°)"
        '
        'ThetaTnLB
        '
        Me.ThetaTnLB.AutoSize = True
        Me.ThetaTnLB.Location = New System.Drawing.Point(600, 228)
        Me.ThetaTnLB.Name = "ThetaTnLB"
        Me.ThetaTnLB.TabIndex = 20
        Me.ThetaTnLB.Text = "-"
        '
        'T_EsfuerzoVuLB
        '
        Me.T_EsfuerzoVuLB.AutoSize = True
        Me.T_EsfuerzoVuLB.Location = New System.Drawing.Point(445, 252)
        Me.T_EsfuerzoVuLB.Name = "T_EsfuerzoVuLB"
        Me.T_EsfuerzoVuLB.TabIndex = 21
        Me.T_EsfuerzoVuLB.Text = "Vu/(b·d) (MPa)"
        '
        'EsfuerzoVuLB
        '
        Me.EsfuerzoVuLB.AutoSize = True
        Me.EsfuerzoVuLB.Location = New System.Drawing.Point(600, 252)
        Me.EsfuerzoVuLB.Name = "EsfuerzoVuLB"
        Me.EsfuerzoVuLB.TabIndex = 22
        Me.EsfuerzoVuLB.Text = "-"
        '
        'T_EsfuerzoTuLB
        '
        Me.T_EsfuerzoTuLB.AutoSize = True
        Me.T_EsfuerzoTuLB.Location = New System.Drawing.Point(445, 276)
        Me.T_EsfuerzoTuLB.Name = "T_EsfuerzoTuLB"
        Me.T_EsfuerzoTuLB.TabIndex = 23
        Me.T_EsfuerzoTuLB.Text = "Tu·ph/(1.7·Aoh²) (MPa)"
        '
        'EsfuerzoTuLB
        '
        Me.EsfuerzoTuLB.AutoSize = True
        Me.EsfuerzoTuLB.Location = New System.Drawing.Point(600, 276)
        Me.EsfuerzoTuLB.Name = "EsfuerzoTuLB"
        Me.EsfuerzoTuLB.TabIndex = 24
        Me.EsfuerzoTuLB.Text = "-"
        '
        'T_EsfuerzoResLB
        '
        Me.T_EsfuerzoResLB.AutoSize = True
        Me.T_EsfuerzoResLB.Location = New System.Drawing.Point(445, 300)
        Me.T_EsfuerzoResLB.Name = "T_EsfuerzoResLB"
        Me.T_EsfuerzoResLB.TabIndex = 25
        Me.T_EsfuerzoResLB.Text = "Esfuerzo combinado (MPa)"
        '
        'EsfuerzoResLB
        '
        Me.EsfuerzoResLB.AutoSize = True
        Me.EsfuerzoResLB.Location = New System.Drawing.Point(600, 300)
        Me.EsfuerzoResLB.Name = "EsfuerzoResLB"
        Me.EsfuerzoResLB.TabIndex = 26
        Me.EsfuerzoResLB.Text = "-"
        '
        'T_EsfuerzoLímite
        '
        Me.T_EsfuerzoLímite.AutoSize = True
        Me.T_EsfuerzoLímite.Location = New System.Drawing.Point(445, 324)
        Me.T_EsfuerzoLímite.Name = "T_EsfuerzoLímite"
        Me.T_EsfuerzoLímite.TabIndex = 27
        Me.T_EsfuerzoLímite.Text = "Límite φ(Vc/bd+0.66√f'c)"
        '
        'EsfuerzoLímite
        '
        Me.EsfuerzoLímite.AutoSize = True
        Me.EsfuerzoLímite.Location = New System.Drawing.Point(600, 324)
        Me.EsfuerzoLímite.Name = "EsfuerzoLímite"
        Me.EsfuerzoLímite.TabIndex = 28
        Me.EsfuerzoLímite.Text = "-"
        '
        'T_DeflexionLB
        '
        Me.T_DeflexionLB.AutoSize = True
        Me.T_DeflexionLB.Location = New System.Drawing.Point(445, 348)
        Me.T_DeflexionLB.Name = "T_DeflexionLB"
        Me.T_DeflexionLB.TabIndex = 29
        Me.T_DeflexionLB.Text = "Deflexión máxima (mm)"
        '
        'DeflexionLB
        '
        Me.DeflexionLB.AutoSize = True
        Me.DeflexionLB.Location = New System.Drawing.Point(600, 348)
        Me.DeflexionLB.Name = "DeflexionLB"
        Me.DeflexionLB.TabIndex = 30
        Me.DeflexionLB.Text = "-"
        '
        'MPhiBeams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 384)
        Me.Controls.Add(Me.T_Phi)
        Me.Controls.Add(Me.Phi)
        Me.Controls.Add(Me.T_Vc)
        Me.Controls.Add(Me.Vc)
        Me.Controls.Add(Me.T_Vs)
        Me.Controls.Add(Me.Vs)
        Me.Controls.Add(Me.T_VuLb)
        Me.Controls.Add(Me.VuLb)
        Me.Controls.Add(Me.T_TnLB)
        Me.Controls.Add(Me.TnLB)
        Me.Controls.Add(Me.T_PhiTnLB)
        Me.Controls.Add(Me.PhiTnLB)
        Me.Controls.Add(Me.T_TuLb)
        Me.Controls.Add(Me.TuLb)
        Me.Controls.Add(Me.T_EstribosTorsionLB)
        Me.Controls.Add(Me.EstribosTorsionLB)
        Me.Controls.Add(Me.T_LongTorsionLB)
        Me.Controls.Add(Me.LongTorsionLB)
        Me.Controls.Add(Me.T_ThetaTnLB)
        Me.Controls.Add(Me.ThetaTnLB)
        Me.Controls.Add(Me.T_EsfuerzoVuLB)
        Me.Controls.Add(Me.EsfuerzoVuLB)
        Me.Controls.Add(Me.T_EsfuerzoTuLB)
        Me.Controls.Add(Me.EsfuerzoTuLB)
        Me.Controls.Add(Me.T_EsfuerzoResLB)
        Me.Controls.Add(Me.EsfuerzoResLB)
        Me.Controls.Add(Me.T_EsfuerzoLímite)
        Me.Controls.Add(Me.EsfuerzoLímite)
        Me.Controls.Add(Me.T_DeflexionLB)
        Me.Controls.Add(Me.DeflexionLB)
        Me.Controls.Add(Me.MPhiPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MPhiBeams"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Momento-curvatura, cortante y torsión"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MPhiPanel As System.Windows.Forms.Panel
    Friend WithEvents T_Phi As System.Windows.Forms.Label
    Friend WithEvents Phi As System.Windows.Forms.Label
    Friend WithEvents T_Vc As System.Windows.Forms.Label
    Friend WithEvents Vc As System.Windows.Forms.Label
    Friend WithEvents T_Vs As System.Windows.Forms.Label
    Friend WithEvents Vs As System.Windows.Forms.Label
    Friend WithEvents T_VuLb As System.Windows.Forms.Label
    Friend WithEvents VuLb As System.Windows.Forms.Label
    Friend WithEvents T_TnLB As System.Windows.Forms.Label
    Friend WithEvents TnLB As System.Windows.Forms.Label
    Friend WithEvents T_PhiTnLB As System.Windows.Forms.Label
    Friend WithEvents PhiTnLB As System.Windows.Forms.Label
    Friend WithEvents T_TuLb As System.Windows.Forms.Label
    Friend WithEvents TuLb As System.Windows.Forms.Label
    Friend WithEvents T_EstribosTorsionLB As System.Windows.Forms.Label
    Friend WithEvents EstribosTorsionLB As System.Windows.Forms.Label
    Friend WithEvents T_LongTorsionLB As System.Windows.Forms.Label
    Friend WithEvents LongTorsionLB As System.Windows.Forms.Label
    Friend WithEvents T_ThetaTnLB As System.Windows.Forms.Label
    Friend WithEvents ThetaTnLB As System.Windows.Forms.Label
    Friend WithEvents T_EsfuerzoVuLB As System.Windows.Forms.Label
    Friend WithEvents EsfuerzoVuLB As System.Windows.Forms.Label
    Friend WithEvents T_EsfuerzoTuLB As System.Windows.Forms.Label
    Friend WithEvents EsfuerzoTuLB As System.Windows.Forms.Label
    Friend WithEvents T_EsfuerzoResLB As System.Windows.Forms.Label
    Friend WithEvents EsfuerzoResLB As System.Windows.Forms.Label
    Friend WithEvents T_EsfuerzoLímite As System.Windows.Forms.Label
    Friend WithEvents EsfuerzoLímite As System.Windows.Forms.Label
    Friend WithEvents T_DeflexionLB As System.Windows.Forms.Label
    Friend WithEvents DeflexionLB As System.Windows.Forms.Label
End Class
