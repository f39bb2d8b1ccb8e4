' Prepares the form when it loads. Users at access level 5 are refused and the form closes. Others
' get cleared diagram point collections, a units label and grid headers built from IDUnits, and a
' language read from LANG.txt under SysVar(10). If that file can't be read, the user picks a
' language and it is saved, with English as a last resort. Diagram tools then start disabled, and
' the form's visibility and Tab1 follow the GenerandoMemorias and review-mode flags.
Imports System.IO
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class I_DIAG
    Inherits System.Windows.Forms.Form

    Public Sub I_DIAG_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        If Accesovb.UserAcces1 = 5 Then
            MsgBox("You can not access this module. Contact us if you want to acquire this module", vbExclamation)
            ' Exit Sub keeps the rest of the setup from running on a form that is closing.
            Me.Close() : Exit Sub
        End If
        Dim lines
        NoGraphics = False
        NavPanel.Visible = False
        UserLB2.Text = ColumnsModule.Name

        Dim ProjectLocationRef As String = SysVar(10)

        PuntosDiagrama.Amplificado_M.Clear()
        PuntosDiagrama.CF_COMBO.Clear()

        UnitsLB.Text = ""

        ' Loop to the last element in the array.
        For i As Integer = 0 To UBound(IDUnits)
            ' Check for the last element in the array.
            If i = UBound(IDUnits) Then
                ' The last unit gets no trailing separator, so units "m" and "kN" give "m, kN".
                UnitsLB.Text = UnitsLB.Text + IDUnits(i)
            Else
                UnitsLB.Text = UnitsLB.Text + IDUnits(i) + ", "
            End If
        Next i

        RDataGrid.Columns(0).HeaderCell.Value = "X (" + IDUnits(9) + ")"
        RDataGrid.Columns(1).HeaderCell.Value = "Y (" + IDUnits(9) + ")"

        Try
            ' A missing file, or an empty one where lines(0) throws, drops into the Catch.
            lines = System.IO.File.ReadAllLines(ProjectLocationRef + "LANG.txt")
            LanguageID(lines(0))
        Catch ex As Exception

            Try
                ChooseLang.ShowDialog()
                ' The second space-separated word of the choice is saved and applied; without one,
                ' the index throws and the inner Catch uses "EN".
                Dim parteslang() As String = Split(ChooseLang.ComboBox1.Text, " ")
                System.IO.File.WriteAllText(ProjectLocationRef + "LANG.txt", parteslang(1))
                LanguageID(parteslang(1))
            Catch ex2 As Exception
                LanguageID("EN")
                Exit Try
            End Try

        End Try

        FullDiagram.Enabled = False
        Angle_left.Enabled = False
        Angle_right.Enabled = False
        Clock.Enabled = False
        CounterClock.Enabled = False
        Resize1.Enabled = False
        Resize2.Enabled = False
        MP.Enabled = False
        TriDimensionalView.Enabled = False
        MM.Enabled = False
        IDoptions.Enabled = False

        PhiRB.Checked = True
        MSpeed.Checked = True

        Punto3D(0) = "0;0;0;0;0"
        h = 0
        b = 0

        'CAPACITY VARIABLES
        IDToolStripStatusLabel.Text = LANG_M(69, 4)

        ColZoom = False

        ' Hidden while GenerandoMemorias is set.
        If GenerandoMemorias = True Then
            Me.Visible = False
        End If

        RDataGrid.Columns(2).HeaderText = "Area (" + IDUnits(1) + ")"

        If Accesovb.ReviewMode = True Then
            Tab1.Enabled = False
        Else
            Tab1.Enabled = True
        End If

    End Sub


End Class
