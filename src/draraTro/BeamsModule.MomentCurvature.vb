' Builds an eleven-point moment–curvature table for the beam section at the selected grid column
' and station, and fills the moment–curvature form with shear, torsion and stress figures while
' doing so. FastMPhi must run before GetMPhi, because GetMPhi interpolates in the FMC table that
' FastMPhi leaves behind. FMC_Min and FMC_Max bound that table's moments. MixForces merges two
' adjacent 11-station force diagrams into one. PrintDXFBeams assembles the beam drawing in shared
' DXF text buffers and writes it to a file the user chooses.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Module BeamsModule
    ''' <summary>
    ''' Smallest and largest moment in FMC column 1. FastMPhi resets both to zero before its scan,
    ''' so the range always includes zero.
    ''' </summary>
    Public FMC_Max As Double
    Public FMC_Min As Double
    ''' <summary>
    ''' Envelope demands at the current station: Ms_P is read from envelope row 2 and Ms_N from row
    ''' 1.
    ''' </summary>
    Public Ms_P As Double
    Public Ms_N As Double
    Public AsTopMPHI As Double
    Public AsBotMPHI As Double
    Public AsvMPHI As Double
    ''' <summary>
    ''' Position passed to GetShearAs and GetTorsionSteel. It is not assigned in this module, so the
    ''' caller must set it before FastMPhi runs.
    ''' </summary>
    Public BeamCoordenadaActual As Double
    ''' <summary>
    ''' Only element 4 is read here. It multiplies Ec·I/y to give the cracking moments.
    ''' </summary>
    Public C123() As Double

    ''' <summary>
    ''' FastMPhi fills rows 0–10, ordered from the largest negative point through the origin at row
    ''' 5 to the largest positive point. Column 0 holds curvature ×1000 and column 1 holds moment
    ''' ÷10,000,000.
    ''' </summary>
    Public FMC(,) As Double

    ''' <summary>
    ''' Must already hold at least two elements. Index 0 pairs with MnN and index 1 with MnP.
    ''' </summary>
    Public MPhi_Reduction_Factor() As Double
    Public Sub FastMPhi(ByVal b As Double, ByVal h As Double, ByVal fc As Double, ByVal Ec As Double, ByVal Es As Double, ByVal AsB As Double, ByVal AsT As Double, ByVal dc As Double, ByVal dt As Double)
        Try
            Dim n As Double = Es / Ec '' Relación modular
            Dim k As Double 'Eje neutro
            Dim Icr As Double 'Momento de inercia
            Dim McrCrP As Double, McrCrN As Double 'Cracking Moment 
            Dim PhiCrP As Double, PhiCrN As Double 'Curvatures at cracking moments
            Dim PhiCrP_System As Double, PhiCrN_System As Double
            Dim CrackDepthP As Double, CrackDepthN As Double
            Dim Icrp As Double, Icrn As Double 'Moment of inertia at cracking moments
            Dim VcpP As Double, VcpN As Double
            Dim PhiVcpP As Double, PhiVcpN As Double


            Dim MnP(), MnN() As Double 'Resistencia a la flexión en momento positive y negative


            Dim Cs As Boolean = False
            Dim Ct As Boolean = False

            ' Station 0–10 within the span, from the relative position over the span length.
            ' Example: halfway along gives 0.5·11 + 0.45 − 1 = 4.95, which rounds to 5 when stored
            ' as an Integer. Values outside 0–10 are clamped.
            Dim Xcrp1 As Integer = (My.Forms.MPhiBeams.XrelativoVigas / (My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(My.Forms.FormularioPpal.BeamGeomDG.CurrentCell.ColumnIndex).Value / IDUnitsConv(0)) * 11 + 0.45) - 1
            If Xcrp1 > 10 Then Xcrp1 = 10
            If Xcrp1 < 0 Then Xcrp1 = 0
            ' Span offset in the envelope grid. Each span takes 11 columns, so grid column 1 gives
            ' offset 0 and column 3 gives (2 − 1)·11 = 11.
            Dim itemCount2 As Double = (My.Forms.FormularioPpal.BeamGeomDG.CurrentCell.ColumnIndex / 2) + 0.5
            Xcrp1 = CInt((itemCount2 - 1) * 11 + Xcrp1)
            Ms_N = CDbl(My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(1).Cells(Xcrp1).Value)
            Ms_P = CDbl(My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(2).Cells(Xcrp1).Value)
            '' Acero en vigas
            AsTopMPHI = Math.Round(AsT / 100, 2)
            AsBotMPHI = Math.Round(AsB / 100, 2)

            Dim ShearSteel() As Double
            ShearSteel = GetShearAs(BeamCoordenadaActual, False)
            If ShearSteel(0) <= 0 Then ShearSteel(0) = 0.1
            If ShearSteel(1) <= 0 Then ShearSteel(1) = 99999
            AsvMPHI = Math.Round(ShearSteel(0) / ShearSteel(1), 2)
            Dim ShearFactors(1) As Double
            ShearFactors = ShearPhiBeams(CInt(itemCount2), My.Forms.FormularioPpal.BeamGeomDG.Rows(0).Cells(My.Forms.FormularioPpal.BeamGeomDG.CurrentCell.ColumnIndex).Value, b, h - (CDbl(My.Forms.Settings.RecubrimientoVigasTXT.Value) + 0.03) * 1000, fc, My.Forms.Settings.FyTB.Value)
            My.Forms.MPhiBeams.Phi.Text = ShearFactors(0)
            My.Forms.MPhiBeams.Vc.Text = Math.Round(BeamShearResistance(b, h - My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000 - 30, My.Forms.Settings.FyTB.Value, fc, 0, 100, 0, ShearFactors(0), 1), 2)
            ' A second shear factor of exactly 0.01 forces the displayed concrete shear
            ' contribution to zero.
            If ShearFactors(1) = 0.01 Then My.Forms.MPhiBeams.Vc.Text = "0.00"
            My.Forms.MPhiBeams.Vs.Text = Math.Round(BeamShearResistance(b, h - My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000 - 30, My.Forms.Settings.FyTB.Value, fc, ShearSteel(0), ShearSteel(1), ShearFactors(0), 0, 1), 2)
            My.Forms.MPhiBeams.VuLb.Text = Math.Round(My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(Xcrp1).Value, 2)
            Dim AsTorsion As Double
            Dim TorsionResMembers() As Double

            AsTorsion = GetTorsionSteel(BeamCoordenadaActual)
            ' The two factors of 100 cancel, so the torsion stirrup term is ShearSteel(2)
            ' * TorsionValue(1). Spacing is multiplied by 1000 here.
            My.Forms.MPhiBeams.TnLB.Text = Math.Round(BeamTorsionResistance_1(b, h, AsTorsion, ShearSteel(2) * 100 * TorsionValue(1) / 100, ShearSteel(1) * 1000, fc, My.Forms.Settings.FyTB.Value), 2)
            My.Forms.MPhiBeams.EstribosTorsionLB.Text = Math.Round(ShearSteel(2) * TorsionValue(1) / 100, 2)
            My.Forms.MPhiBeams.LongTorsionLB.Text = Math.Round(AsTorsion / 100, 2)
            My.Forms.MPhiBeams.PhiTnLB.Text = CStr(My.Forms.Settings.phi1TB.Value & ")")
            My.Forms.MPhiBeams.TuLb.Text = Math.Round(My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(Xcrp1).Value, 2)
            TorsionResMembers = BeamTorsionResistance_Alpha(b, h, AsTorsion, ShearSteel(2) * 100 * TorsionValue(1) / 100, ShearSteel(1) * 1000, fc, My.Forms.Settings.FyTB.Value)

            Dim Esf_Vu As Double = My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(3).Cells(Xcrp1).Value
            Dim Esf_Tn As Double = My.Forms.FormularioPpal.SolicitacionesVigasDG_ENV.Rows(4).Cells(Xcrp1).Value
            Dim Esf_Vc_Max As Double = Math.Round(BeamShearResistance(b, h - My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000 - 30, My.Forms.Settings.FyTB.Value, fc, 0, 100, 0, 1, 1), 2)


            My.Forms.MPhiBeams.ThetaTnLB.Text = Math.Round(TorsionResMembers(0), 2)
            My.Forms.MPhiBeams.EsfuerzoVuLB.Text = Math.Round((Esf_Vu * 10000) / b / (h - (My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000) - 20), 2)
            My.Forms.MPhiBeams.EsfuerzoTuLB.Text = Math.Round(Esf_Tn * TorsionResMembers(1) * 10000000, 2)
            My.Forms.MPhiBeams.EsfuerzoResLB.Text = Math.Round((((Esf_Vu * 10000) / b / (h - (My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000) - 20)) ^ 2 + (Esf_Tn * TorsionResMembers(1) * 10000000) ^ 2) ^ 0.5, 2)
            My.Forms.MPhiBeams.EsfuerzoLímite.Text = Math.Round(CDbl(My.Forms.Settings.phi1TB.Value) * ((Esf_Vc_Max * 10000) / (b) / (h - (My.Forms.Settings.RecubrimientoVigasTXT.Value * 1000) - 20) + 0.66 * fc ^ 0.5), 2)
            ' These defaults are applied only after the labels above are filled, so the labels use
            ' the raw inputs. The defaults affect only the moment–curvature curve.
            If b = 0 Or h = 0 Then
                My.Forms.FormularioPpal.Consola.AppendText("Geometría no definida." & vbCr & vbLf)
                b = 200
                h = 300
            End If
            If AsT = 0 Then
                AsT = 20
                Ct = True
            End If
            If AsB = 0 Then
                AsB = 20
                Cs = True
            End If
            If fc = 0 Then fc = 21
            If Ec = 0 Then Ec = 4700 * fc ^ 0.5
            If Es = 0 Then Es = 200000
            If dc = 0 Or Double.IsNaN(dc) Then dc = 60
            If dt = 0 Or Double.IsNaN(dt) Then dt = h - 60
            ' Recomputed because Es or Ec may have just been defaulted.
            n = Es / Ec

            '' Zona not cracked
            k = ((n - 1) * AsT * (h - dc) + (n - 1) * AsB * (h - dt) + (b * h ^ 2 / 2)) / ((((n - 1) * AsT + (n - 1) * AsB + (b * h))))
            Icr = b * h ^ 3 / 12 + b * h * (h / 2 - k) ^ 2 + (n - 1) * AsT * (k - dc) ^ 2 + (n - 1) * AsB * (h - dt - k) ^ 2
            ' The negative cracking moment uses the distance k to the bottom face, and the
            ' positive one uses the distance h − k to the top face. Both curvatures are then
            ' M/(Ec·Icr).
            McrCrN = C123(4) * Ec * Icr / k
            McrCrP = C123(4) * Ec * Icr / (h - k)
            PhiCrN = McrCrN / (Ec * Icr)
            PhiCrP = McrCrP / (Ec * Icr)

            '' Partially Cracked
            CrackDepthP = (-((n - 1) * AsT + n * AsB) + ((((n - 1) * AsT + n * AsB) ^ 2 + (2 * b * (dc * (n - 1) * AsT + n * AsB * dt))) ^ 0.5)) / b
            CrackDepthN = (-((n - 1) * AsB + n * AsT) + ((((n - 1) * AsB + n * AsT) ^ 2 + (2 * b * ((h - dt) * (n - 1) * AsB + n * AsT * (h - dc)))) ^ 0.5)) / b
            Icrp = b * CrackDepthP ^ 3 / 12 + b * CrackDepthP * (CrackDepthP / 2) ^ 2 + n * AsB * (dt - CrackDepthP) ^ 2 + (n - 1) * AsT * (CrackDepthP - dc) ^ 2
            Icrn = b * CrackDepthN ^ 3 / 12 + b * CrackDepthN * (CrackDepthN / 2) ^ 2 + n * AsT * (h - CrackDepthN - dc) ^ 2 + (n - 1) * AsB * (CrackDepthN - h + dt) ^ 2
            ' Each system curvature divides the uncracked cracking moment by the cracked inertia,
            ' giving a second point at nearly the same moment but larger curvature.
            PhiCrN_System = McrCrN / (Ec * Icrp)
            PhiCrP_System = McrCrP / (Ec * Icrn)
            ''Cracking Shear Capacity
            VcpP = (0.5 * fc / 6) * CrackDepthP * (3 * dt - CrackDepthP) * b
            VcpN = (0.5 * fc / 6) * CrackDepthN * (3 * (h - dc) - CrackDepthN) * b
            PhiVcpP = VcpP / (Ec * Icrp)
            PhiVcpN = VcpN / (Ec * Icrn)


            '' Inelastic zone
            MnN = BeamMnResistance(b, dt, dc, My.Forms.Settings.FyTB.Value, Es, fc, AsB, AsT, 0.003)
            MnP = BeamMnResistance(b, h - dc, h - dt, My.Forms.Settings.FyTB.Value, Es, fc, AsT, AsB, 0.003)


            ' Ratio of design to nominal capacity. BeamMnResistance returns the moment in element
            ' 0; the factor 10,000,000 converts between the two calls' units.
            MPhi_Reduction_Factor(0) = (BeamMuResistance(b, dt, dc, My.Forms.Settings.FyTB.Value, Es, fc, AsB, AsT, 0.003) / MnN(0)) * 10000000
            MPhi_Reduction_Factor(1) = (BeamMuResistance(b, h - dc, h - dt, My.Forms.Settings.FyTB.Value, Es, fc, AsT, AsB, 0.003) / MnP(0)) * 10000000

            ' The shear-cracking point is capped at the nominal moment so the curve does not
            ' overshoot its final strength.
            If VcpP > MnN(0) Then VcpP = MnN(0)
            If VcpN > MnP(0) Then VcpN = MnP(0)
            ' Curvatures at nominal strength use a concrete strain of 0.003 over the depth
            ' returned in element 1 of each Mn result. The N side uses a fixed (0.003 + 0.00057)/h
            ' instead.
            Dim PhiTed_Mn_N As Double = (0.003 + 0.00057) / h
            Dim PhiTed_Mn_P As Double = 0.003 / MnN(1)
            Dim PhiTed_Mn_P_2 As Double = 0.003 / MnP(1)

            ' With no bottom steel, the positive-side points are rebuilt just above cracking, with
            ' curvatures stepped by 1–4% and moments by 0.1 or less. This keeps the moments in FMC
            ' strictly increasing so GetMPhi can still bracket them.
            If Cs = True Then
                VcpP = McrCrN + 0.1
                PhiCrN_System = PhiCrN * 1.01
                PhiVcpP = PhiCrN_System * 1.02
                MnN(0) = McrCrN + 0.02
                PhiTed_Mn_N = PhiCrN_System * 1.03
                PhiTed_Mn_P = PhiCrN_System * 1.04
                MPhi_Reduction_Factor(0) = 0.9
            End If
            If Ct = True Then
                VcpN = McrCrP + 0.1
                PhiCrP_System = PhiCrP * 1.01
                PhiVcpN = PhiCrP_System * 1.02
                MnP(0) = McrCrP + 0.02
                PhiTed_Mn_P_2 = PhiCrP_System * 1.04
                MPhi_Reduction_Factor(1) = 0.9
            End If

            FMC_Min = 0
            FMC_Max = 0

            ' Rows 0–4 mirror rows 6–10 with negative signs. Rows 0 and 10 extend the nominal
            ' moment by 5% at a larger curvature, giving a plateau past yield.
            FMC(0, 0) = -PhiTed_Mn_P_2 * 1000
            FMC(0, 1) = -MnP(0) / 10000000 * 1.05

            FMC(1, 0) = -PhiTed_Mn_N * 1000
            FMC(1, 1) = -MnP(0) / 10000000

            FMC(2, 0) = -PhiVcpN * 1000
            FMC(2, 1) = -VcpN / 10000000

            FMC(3, 0) = -PhiCrP_System * 1000
            FMC(3, 1) = -McrCrP / 10000000 - 0.1

            FMC(4, 0) = -PhiCrP * 1000
            FMC(4, 1) = -McrCrP / 10000000

            FMC(5, 0) = 0
            FMC(5, 1) = 0

            FMC(6, 0) = PhiCrN * 1000
            FMC(6, 1) = McrCrN / 10000000

            FMC(7, 0) = PhiCrN_System * 1000
            FMC(7, 1) = McrCrN / 10000000 + 0.1

            FMC(8, 0) = PhiVcpP * 1000
            FMC(8, 1) = VcpP / 10000000

            FMC(9, 0) = PhiTed_Mn_N * 1000
            FMC(9, 1) = MnN(0) / 10000000

            FMC(10, 0) = PhiTed_Mn_P * 1000
            FMC(10, 1) = MnN(0) / 10000000 * 1.05

            ' Records the moment range so callers can size plots or checks.
            For i = 0 To 10
                If FMC(i, 1) < FMC_Min Then FMC_Min = FMC(i, 1)
                If FMC(i, 1) > FMC_Max Then FMC_Max = FMC(i, 1)
            Next

        Catch err As Exception
            My.Forms.FormularioPpal.Consola.AppendText("Error al ejecutar la operación (20): obtener m-phi de vigas" & err.Message & vbCr & vbLf)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for M = 0. Otherwise it finds the first row pair whose moments strictly bracket M
    ''' and interpolates curvature linearly. Example: rows (0.5, 1.0) and (0.6, 1.1) with M = 1.05
    ''' give 0.55. If M lies outside the table or equals a breakpoint exactly, the result stays 999.
    ''' </summary>
    Public Function GetMPhi(ByVal M As Double)
        Try
            Dim Phi As Double = 999
            For i = 0 To 9
                If M = 0 Then
                    Phi = 0
                    Exit For
                ElseIf FMC(i, 1) < M And M < FMC(i + 1, 1) Then
                    Phi = ((FMC(i + 1, 0) - FMC(i, 0)) / ((FMC(i + 1, 1) - FMC(i, 1)))) * (M - FMC(i, 1)) + FMC(i, 0)
                    Exit For
                End If
            Next
            Return Phi
        Catch err As Exception
            My.Forms.FormularioPpal.Consola.AppendText("Error al ejecutar la operación (21): obtener m-phi de vigas" & err.Message & vbCr & vbLf)
        End Try
    End Function
    ''' <summary>
    ''' Replaces the 11 values starting at Index1 with an 11-point resampling of that span joined to
    ''' the 11 values starting at Index2. The Index2 values are left as they are. Arrays are
    ''' reference types, so the caller's matrix changes in place as well as being returned.
    ''' </summary>
    Public Function MixForces(ByVal Matrix(,) As Double, ByVal Index1 As Integer, ByVal Index2 As Integer, ByVal L1 As Double, ByVal L2 As Double)
        Try
            Dim Cont As Integer
            Dim Lt As Double = L1 + L2
            Dim Slope As Double
            ' Row 0 is skipped; only rows 1 and above are merged.
            For z = 1 To UBound(Matrix, 1)
                Dim Diagrama(1, 21) As Double
                Dim MixedDiagram(1, 10) As Double
                Dim ii = 0
                For i = Index1 To Index1 + 10
                    Diagrama(0, ii) = L1 / 10 * ii
                    Diagrama(1, ii) = Matrix(z, i)
                    ii += 1
                Next
                ii = 0
                For i = Index2 To Index2 + 10
                    Diagrama(0, ii + 11) = L1 + (L2 / 10) * ii
                    Diagrama(1, ii + 11) = Matrix(z, i)
                    ii += 1
                Next
                For i = 0 To 10
                    MixedDiagram(0, i) = (Lt / 10) * i
                Next
                ' The end points are copied directly. Only the nine inner points are interpolated.
                MixedDiagram(1, 0) = Diagrama(1, 0)
                MixedDiagram(1, 10) = Diagrama(1, 21)

                For i = 1 To 9
                    For j = 1 To 20
                        ' Example: with L1 = 4 and L2 = 6, second-span samples sit at 4.6 and 5.2,
                        ' so the point at 5 uses segment 12–13. A point lying on a shared boundary
                        ' is set by the last matching segment.
                        If MixedDiagram(0, i) >= Diagrama(0, j) And MixedDiagram(0, i) <= Diagrama(0, j + 1) Then
                            ' The small 0.00001 term avoids dividing by zero on the zero-length
                            ' segment at x = L1, where indices 10 and 11 share the same position.
                            Slope = (Diagrama(1, j) - Diagrama(1, j + 1)) / (Diagrama(0, j) - Diagrama(0, j + 1) + 0.00001)
                            MixedDiagram(1, i) = Slope * (MixedDiagram(0, i) - Diagrama(0, j)) + Diagrama(1, j)
                        End If
                    Next
                Next
                Cont = 0
                For i = Index1 To Index1 + 10
                    Matrix(z, i) = MixedDiagram(1, Cont)
                    Cont += 1
                Next
            Next
            Return Matrix
        Catch err As Exception
            My.Forms.FormularioPpal.Consola.AppendText("Error al ejecutar la operación (22): interpolar fuerzas" & err.Message & vbCr & vbLf)
        End Try
    End Function
    ''' <summary>
    ''' Builds the DXF text in order: header, blocks, entities, then the closed file. A save dialog
    ''' opens only if that whole build succeeds.
    ''' </summary>
    Public Sub PrintDXFBeams()
        Try
            ' Both a current beam name and beam geometry rows are required. Either one missing
            ' stops the method before the buffers are touched.
            If My.Forms.FormularioPpal.RibbonVigaActual.TextBoxText = "" Then
                MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
                Exit Sub
            ElseIf My.Forms.FormularioPpal.BeamGeomDG.RowCount = 0 Then
                MsgBox("Nada para imprimir", MsgBoxStyle.Exclamation, "Sin datos")
                Exit Sub
            End If

            '' Delete previous information
            DxfHT.Clear()
            DxfBlocks.Clear()
            DxfEntities.Clear()
            DXFfile.Clear()
            DXFid = 400
            DXFBlockId = 100


            '' Initialize DXF
            DxfHT.AppendText(DXF.DXF_initialize(TextStyle, InternalDimstyle, ExternalDimStyle, SectionNmaterialDimStyle, StirrupDimStyle))
            DxfBlocks.AppendText(DXF.Blocks())


            '' Draw Beam
            DrawBeamBoxAndSupports(0.0, 0.0)
            ' Longitudinal reinforcement is drawn twice, once with each value of the flag.
            DrawBeamLongReinf(0, 0, False)
            DrawBeamLongReinf(0, 0, True)
            StirrupDraw(0.0, 0)

            ' Entities must be closed before DXF_close combines the header, blocks and entities
            ' into the final file text.
            DxfEntities.Text = DXF.CloseEntities(DxfEntities.Text)
            DXFfile.AppendText(DXF.DXF_close(DxfHT.Text, DxfBlocks.Text, DxfEntities.Text))


        Catch err As Exception
            My.Forms.FormularioPpal.Consola.AppendText("Error al ejecutar la operación (23)" & err.Message & vbCr & vbLf)
            Exit Sub
        End Try
        ' Writing and opening errors are shown in a message box. Build errors go to the console
        ' instead, and the method exits before this point.
        Dim save As New SaveFileDialog
        save.DefaultExt = "*.dxf"
        save.Filter = "dxf Files|*.dxf"
        Try
            If save.ShowDialog() = Windows.Forms.DialogResult.OK And save.FileName.Length > 0 Then
                Dim DXFlines() As String = DXFfile.Lines
                System.IO.File.WriteAllLines(save.FileName, DXFlines)
                ' When the colour-bars option is off, the file opens in the built-in drafting
                ' viewer. Otherwise it opens with the operating system's default program for .dxf
                ' files.
                If My.Forms.Settings.BarrasAColorCB.Checked = False Then
                    Dim f1 As New DraftingDemo.Form1
                    f1.Show()
                    f1.OpenFromCL(save.FileName)
                Else
                    System.Diagnostics.Process.Start(IO.Path.GetFullPath(save.FileName))
                End If
                My.Forms.FormularioPpal.Consola.AppendText("Archivo DXF creado en la ruta " & IO.Path.GetFullPath(save.FileName) & vbCr & vbLf)
            End If
        Catch ex2 As Exception
            MsgBox(ex2.Message, MsgBoxStyle.Critical, "Error")
        End Try
        save.Dispose()
    End Sub
End Module
