<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Strain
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Strenght_StrainGB = New System.Windows.Forms.GroupBox()
        Me.Strain1 = New System.Windows.Forms.Label()
        Me.E1TB = New System.Windows.Forms.TextBox()
        Me.Strain2 = New System.Windows.Forms.Label()
        Me.E2TB = New System.Windows.Forms.TextBox()
        Me.Phi1Label = New System.Windows.Forms.Label()
        Me.Phi1TB = New System.Windows.Forms.TextBox()
        Me.Phi2Label = New System.Windows.Forms.Label()
        Me.Phi2TB = New System.Windows.Forms.TextBox()
        Me.ConcreteStrainLabel = New System.Windows.Forms.Label()
        Me.EcTB = New System.Windows.Forms.TextBox()
        Me.AxialreductionGB = New System.Windows.Forms.GroupBox()
        Me.FCreduction_Label = New System.Windows.Forms.Label()
        Me.FcRedTB = New System.Windows.Forms.TextBox()
        Me.ExcentricityReduction_Label = New System.Windows.Forms.Label()
        Me.FcExcTB = New System.Windows.Forms.TextBox()
        Me.DefaultVal = New System.Windows.Forms.Button()
        Me.Close_Strain = New System.Windows.Forms.Button()
        Me.Update_strainRed = New System.Windows.Forms.Button()

        Me.SuspendLayout()
        '
        'Strenght_StrainGB
        '
        Me.Strenght_StrainGB.Controls.Add(Me.Strain1)
        Me.Strenght_StrainGB.Controls.Add(Me.E1TB)
        Me.Strenght_StrainGB.Controls.Add(Me.Strain2)
        Me.Strenght_StrainGB.Controls.Add(Me.E2TB)
        Me.Strenght_StrainGB.Controls.Add(Me.Phi1Label)
        Me.Strenght_StrainGB.Controls.Add(Me.Phi1TB)
        Me.Strenght_StrainGB.Controls.Add(Me.Phi2Label)
        Me.Strenght_StrainGB.Controls.Add(Me.Phi2TB)
        Me.Strenght_StrainGB.Controls.Add(Me.ConcreteStrainLabel)
        Me.Strenght_StrainGB.Controls.Add(Me.EcTB)
        Me.Strenght_StrainGB.Location = New System.Drawing.Point(10, 10)
        Me.Strenght_StrainGB.Name = "Strenght_StrainGB"
        Me.Strenght_StrainGB.Size = New System.Drawing.Size(380, 160)
        Me.Strenght_StrainGB.Text = "Reducción de resistencia y deformaciones"
        '
        'Strain1
        '
        Me.Strain1.Location = New System.Drawing.Point(10, 25)
        Me.Strain1.Name = "Strain1"
        Me.Strain1.Text = "Deformación-inicio transición"
        Me.Strain1.AutoSize = True
        '
        'E1TB
        '
        Me.E1TB.Location = New System.Drawing.Point(280, 22)
        Me.E1TB.Name = "E1TB"
        Me.E1TB.Size = New System.Drawing.Size(90, 20)
        Me.E1TB.Text = ""
        '
        'Strain2
        '
        Me.Strain2.Location = New System.Drawing.Point(10, 51)
        Me.Strain2.Name = "Strain2"
        Me.Strain2.Text = "Deformación-fin transición"
        Me.Strain2.AutoSize = True
        '
        'E2TB
        '
        Me.E2TB.Location = New System.Drawing.Point(280, 48)
        Me.E2TB.Name = "E2TB"
        Me.E2TB.Size = New System.Drawing.Size(90, 20)
        Me.E2TB.Text = ""
        '
        'Phi1Label
        '
        Me.Phi1Label.Location = New System.Drawing.Point(10, 77)
        Me.Phi1Label.Name = "Phi1Label"
        Me.Phi1Label.Text = "Reducción de resistencia -falla frágil"
        Me.Phi1Label.AutoSize = True
        '
        'Phi1TB
        '
        Me.Phi1TB.Location = New System.Drawing.Point(280, 74)
        Me.Phi1TB.Name = "Phi1TB"
        Me.Phi1TB.Size = New System.Drawing.Size(90, 20)
        Me.Phi1TB.Text = ""
        '
        'Phi2Label
        '
        Me.Phi2Label.Location = New System.Drawing.Point(10, 103)
        Me.Phi2Label.Name = "Phi2Label"
        Me.Phi2Label.Text = "Reducción de resistencia -falla dúctil"
        Me.Phi2Label.AutoSize = True
        '
        'Phi2TB
        '
        Me.Phi2TB.Location = New System.Drawing.Point(280, 100)
        Me.Phi2TB.Name = "Phi2TB"
        Me.Phi2TB.Size = New System.Drawing.Size(90, 20)
        Me.Phi2TB.Text = ""
        '
        'ConcreteStrainLabel
        '
        Me.ConcreteStrainLabel.Location = New System.Drawing.Point(10, 129)
        Me.ConcreteStrainLabel.Name = "ConcreteStrainLabel"
        Me.ConcreteStrainLabel.Text = "Deformación última del concreto"
        Me.ConcreteStrainLabel.AutoSize = True
        '
        'EcTB
        '
        Me.EcTB.Location = New System.Drawing.Point(280, 126)
        Me.EcTB.Name = "EcTB"
        Me.EcTB.Size = New System.Drawing.Size(90, 20)
        Me.EcTB.Text = ""
        '
        'AxialreductionGB
        '
        Me.AxialreductionGB.Controls.Add(Me.FCreduction_Label)
        Me.AxialreductionGB.Controls.Add(Me.FcRedTB)
        Me.AxialreductionGB.Controls.Add(Me.ExcentricityReduction_Label)
        Me.AxialreductionGB.Controls.Add(Me.FcExcTB)
        Me.AxialreductionGB.Location = New System.Drawing.Point(10, 175)
        Me.AxialreductionGB.Name = "AxialreductionGB"
        Me.AxialreductionGB.Size = New System.Drawing.Size(380, 80)
        Me.AxialreductionGB.Text = "Reducción de esfuerzo del concreto"
        '
        'FCreduction_Label
        '
        Me.FCreduction_Label.Location = New System.Drawing.Point(10, 25)
        Me.FCreduction_Label.Name = "FCreduction_Label"
        Me.FCreduction_Label.Text = "Factor de reducción de F'c"
        Me.FCreduction_Label.AutoSize = True
        '
        'FcRedTB
        '
        Me.FcRedTB.Location = New System.Drawing.Point(280, 22)
        Me.FcRedTB.Name = "FcRedTB"
        Me.FcRedTB.Size = New System.Drawing.Size(90, 20)
        Me.FcRedTB.Text = ""
        '
        'ExcentricityReduction_Label
        '
        Me.ExcentricityReduction_Label.Location = New System.Drawing.Point(10, 51)
        Me.ExcentricityReduction_Label.Name = "ExcentricityReduction_Label"
        Me.ExcentricityReduction_Label.Text = "Reducción de carga axial por excentricidad"
        Me.ExcentricityReduction_Label.AutoSize = True
        '
        'FcExcTB
        '
        Me.FcExcTB.Location = New System.Drawing.Point(280, 48)
        Me.FcExcTB.Name = "FcExcTB"
        Me.FcExcTB.Size = New System.Drawing.Size(90, 20)
        Me.FcExcTB.Text = ""
        '
        'DefaultVal
        '
        Me.DefaultVal.Location = New System.Drawing.Point(10, 265)
        Me.DefaultVal.Name = "DefaultVal"
        Me.DefaultVal.Size = New System.Drawing.Size(120, 28)
        Me.DefaultVal.Text = "Valores por defecto"
        '
        'Close_Strain
        '
        Me.Close_Strain.Location = New System.Drawing.Point(180, 265)
        Me.Close_Strain.Name = "Close_Strain"
        Me.Close_Strain.Size = New System.Drawing.Size(100, 28)
        Me.Close_Strain.Text = "Volver"
        '
        'Update_strainRed
        '
        Me.Update_strainRed.Location = New System.Drawing.Point(290, 265)
        Me.Update_strainRed.Name = "Update_strainRed"
        Me.Update_strainRed.Size = New System.Drawing.Size(100, 28)
        Me.Update_strainRed.Text = "Aplicar"
        '
        'Strain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 305)
        Me.Controls.Add(Me.Update_strainRed)
        Me.Controls.Add(Me.Close_Strain)
        Me.Controls.Add(Me.DefaultVal)
        Me.Controls.Add(Me.AxialreductionGB)
        Me.Controls.Add(Me.Strenght_StrainGB)
        Me.Name = "Strain"
        Me.Text = "Reducción de resistencia"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Strenght_StrainGB As System.Windows.Forms.GroupBox
    Friend WithEvents Strain1 As System.Windows.Forms.Label
    Friend WithEvents E1TB As System.Windows.Forms.TextBox
    Friend WithEvents Strain2 As System.Windows.Forms.Label
    Friend WithEvents E2TB As System.Windows.Forms.TextBox
    Friend WithEvents Phi1Label As System.Windows.Forms.Label
    Friend WithEvents Phi1TB As System.Windows.Forms.TextBox
    Friend WithEvents Phi2Label As System.Windows.Forms.Label
    Friend WithEvents Phi2TB As System.Windows.Forms.TextBox
    Friend WithEvents ConcreteStrainLabel As System.Windows.Forms.Label
    Friend WithEvents EcTB As System.Windows.Forms.TextBox
    Friend WithEvents AxialreductionGB As System.Windows.Forms.GroupBox
    Friend WithEvents FCreduction_Label As System.Windows.Forms.Label
    Friend WithEvents FcRedTB As System.Windows.Forms.TextBox
    Friend WithEvents ExcentricityReduction_Label As System.Windows.Forms.Label
    Friend WithEvents FcExcTB As System.Windows.Forms.TextBox
    Friend WithEvents DefaultVal As System.Windows.Forms.Button
    Friend WithEvents Close_Strain As System.Windows.Forms.Button
    Friend WithEvents Update_strainRed As System.Windows.Forms.Button

End Class
