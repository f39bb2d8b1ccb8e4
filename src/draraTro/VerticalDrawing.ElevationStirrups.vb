' Writes stirrup labels for a column's vertical elevation as DXF text. The labels are appended to
' the shared DxfEntities, DxfBlocks and DxfHT buffers, and the shared DXFid counter is advanced
' for each object written. DrawStirrupVertical walks the rows of FormularioPpal.EstribosColumnasDG
' and places each span's label through VerticalDXF_Stirrup, either as a vertical dimension or as a
' centered MText, and then passes joint stirrups to GetJointStirrups. DrawWallStirrupVertical
' instead sorts stirrup records from every wall in WallsToDraw into storey and joint zones, builds
' their text with VerticalString_Stirrup, and emits one stacked MText per zone. Both draw methods
' compute the same X for the stirrup column.
Imports System.Diagnostics.Eventing.Reader
Imports Azure.Core
Imports DevDept.CustomControls
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports netDxf
Imports System.IO
Imports System.Windows
Imports devDept.Data
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms.Integration
Imports System.Web.Services
Imports System.Web.UI.WebControls.WebControl
Imports System.Web
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models
Imports ImageMagick
Imports Newtonsoft.Json
Imports File = System.IO.File
Imports devDept.LayoutOptimizer

Partial Module VerticalDrawing

    Sub DrawWallStirrupVertical()

        Dim Eval As String()
        ' Av_Vertical(7, ColumnIndex) is used only for its comma count: k commas give k+1 storey
        ' groups, indexed 0..k.
        Eval = Split(Av_Vertical(7, ColumnIndex), ",")
        Dim Num_Grupos As Integer = UBound(Eval)
        Dim TextVerti(Num_Grupos, 1) As String
        ' Column 0 of each row gathers label text and column 1 holds its Y. The joint text for
        ' storey n goes into row n+1 and the zone below storey 0 goes into row 0, which is why
        ' this array has one more row than TextVerti.
        Dim TextVerti_PReinf(Num_Grupos + 1, 1) As String

        Dim Xestribos As Double
        ' With centering on and an empty Av_Vertical(1) entry, the label sits past the bar
        ' columns; for example, MaxNumTipCol = 3, spacing 1.0 and box width 2 give XcajaR1 + (1.5
        ' + 0.5) * 1.0 + 1 = XcajaR1 + 3.
        If Settings.ESTRIBOSCENTROCB.Checked = True And Av_Vertical(1, ColumnIndex) = "" Then
            Xestribos = XcajaR1 + ((MaxNumTipCol / 2) + 0.5) * CDbl(Settings.SBVerticalesTB.Value) + (AnchoCajaEstribosVal / 2)
        Else
            Xestribos = XcajaR2 + (AnchoCajaEstribosVal / 2)
        End If

        Dim Y1, Y2 As Double

        For n As Integer = 0 To Num_Grupos

            For i As Integer = 0 To WallsToDraw.Count - 1

                ' EstribosVerticalNudoSTR is read right after this call for the current wall, so
                ' the call has to stay before the Split.
                GetJointStirrups(WallsToDraw(i), False, 0)
                Dim EstribosVerticalNudoArray As String() = Split(EstribosVerticalNudoSTR, ",")
                ' Both arrays are flat lists of six-field records: count, stirrup diameter row,
                ' spacing, hook diameter row, then the two Y bounds. The calls below pass fields
                ' 0, 2, 1, 3 as cantidad, S_Estribos, DiametroE, DiametroG.
                Dim EstribosNudoABCD As String() = Split(Av_Vertical(34, WallsToDraw(i)), ",")

                Dim TamArray As Integer = UBound(EstribosNudoABCD)
                ' When Av_Vertical(34) holds at least one full record (UBound above 4), aa steps
                ' through it; for example, 12 entries give UBound 11 and aa = 0, 6. Otherwise the
                ' loop runs once per joint record, so the joint scan below still executes.
                For aa As Integer = 0 To If(TamArray > 4, TamArray, UBound(EstribosVerticalNudoArray)) Step 6
                    If TamArray > 4 Then
                        Y1 = EstribosNudoABCD(aa + 4)
                        Y2 = EstribosNudoABCD(aa + 5)


                        ' Records are placed by their midpoint using strict comparisons. Between
                        ' (n,0) and (n,3) a record is storey text. Between (n,3) and (n,1) it is
                        ' joint text for row n+1. Between 0 and (n,0) it is text under the first
                        ' storey, and this case applies only when n = 0. A midpoint exactly on a
                        ' bound matches no zone.
                        If CoordenadasDeEntrePisos(n, 0) < (Y1 + Y2) / 2 And CoordenadasDeEntrePisos(n, 3) > (Y1 + Y2) / 2 Then
                            ' The suffix comes from the wall index: (A) for wall 0, (B) for wall
                            ' 1, and so on. \P ends an MText paragraph so that several walls stack
                            ' in one label. The Y value is overwritten each time, so the last
                            ' matching record sets it.
                            TextVerti(n, 0) &= VerticalString_Stirrup(EstribosNudoABCD(aa), EstribosNudoABCD(aa + 2), EstribosNudoABCD(aa + 1), EstribosNudoABCD(aa + 3), False) + " (" & Convert.ToChar(i + 65) + ")\P"
                            TextVerti(n, 1) = (Y1 + Y2) / 2 + CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)

                        ElseIf CoordenadasDeEntrePisos(n, 3) < (Y1 + Y2) / 2 And CoordenadasDeEntrePisos(n, 1) > (Y1 + Y2) / 2 Then

                            TextVerti_PReinf(n + 1, 0) &= VerticalString_Stirrup(EstribosNudoABCD(aa), EstribosNudoABCD(aa + 2), EstribosNudoABCD(aa + 1), EstribosNudoABCD(aa + 3), True) + " (" & Convert.ToChar(i + 65) + ")\P"
                            TextVerti_PReinf(n + 1, 1) = (Y1 + Y2) / 2 + CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)

                        ElseIf 0 < (Y1 + Y2) / 2 And CoordenadasDeEntrePisos(n, 0) > (Y1 + Y2) / 2 And n = 0 Then

                            TextVerti_PReinf(n, 0) &= VerticalString_Stirrup(EstribosNudoABCD(aa), EstribosNudoABCD(aa + 2), EstribosNudoABCD(aa + 1), EstribosNudoABCD(aa + 3), True) + " (" & Convert.ToChar(i + 65) + ")\P"
                            TextVerti_PReinf(n, 1) = (Y1 + Y2) / 2 + CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)

                        End If
                    End If

                        ' Joint records are scanned for every aa pass, whatever the branch above
                        ' found. At most one joint record is taken per pass.
                        If EstribosVerticalNudoSTR <> Nothing Then
                            For a As Integer = 0 To UBound(EstribosVerticalNudoArray) Step 6

                                ' Multiplying by 1 turns the string fields into numbers; with +
                                ' alone the two strings would be concatenated instead of added.
                                If CoordenadasDeEntrePisos(n, 3) < (EstribosVerticalNudoArray(a + 4) * 1 + EstribosVerticalNudoArray(a + 5) * 1) / 2 And CoordenadasDeEntrePisos(n, 1) > (EstribosVerticalNudoArray(a + 4) * 1 + EstribosVerticalNudoArray(a + 5) * 1) / 2 Then
                                    TextVerti_PReinf(n + 1, 0) &= VerticalString_Stirrup(EstribosVerticalNudoArray(a), EstribosVerticalNudoArray(a + 2), EstribosVerticalNudoArray(a + 1), EstribosVerticalNudoArray(a + 3), True) + " (" & Convert.ToChar(i + 65) + ")\P"
                                    TextVerti_PReinf(n + 1, 1) = (EstribosVerticalNudoArray(a + 4) * 1 + EstribosVerticalNudoArray(a + 5) * 1) / 2 + CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)
                                    ' Zeroing both bounds makes the midpoint 0. That fails the
                                    ' strict 0 < test, and it fails the joint band whenever (n,3)
                                    ' is not negative, so later aa passes for this wall pick a
                                    ' different record.
                                    EstribosVerticalNudoArray(a + 4) = 0
                                    EstribosVerticalNudoArray(a + 5) = 0
                                    Exit For
                                End If
                            Next

                            If n = 0 Then
                                For b As Integer = 0 To UBound(EstribosVerticalNudoArray) Step 6
                                    If 0 < (EstribosVerticalNudoArray(b + 4) * 1 + EstribosVerticalNudoArray(b + 5) * 1) / 2 And CoordenadasDeEntrePisos(n, 0) > (EstribosVerticalNudoArray(b + 4) * 1 + EstribosVerticalNudoArray(b + 5) * 1) / 2 Then
                                        TextVerti_PReinf(n, 0) &= VerticalString_Stirrup(EstribosVerticalNudoArray(b), EstribosVerticalNudoArray(b + 2), EstribosVerticalNudoArray(b + 1), EstribosVerticalNudoArray(b + 3), True) + " (" & Convert.ToChar(i + 65) + ")\P"
                                        TextVerti_PReinf(n, 1) = (EstribosVerticalNudoArray(b + 4) * 1 + EstribosVerticalNudoArray(b + 5) * 1) / 2 + CDbl(Settings.BordeinferiorAlRefuerzoUD.Value)
                                        EstribosVerticalNudoArray(b + 4) = 0
                                        EstribosVerticalNudoArray(b + 5) = 0
                                        Exit For
                                    End If
                                Next
                            End If

                        End If

                    Next aa

            Next i


            If n = 0 Then
                ' Zone text of three characters or fewer is skipped (two or fewer for storey
                ' text). Each MText that is written takes the next DXFid.
                If TextVerti_PReinf(n, 0) <> vbNullString Then
                    If TextVerti_PReinf(n, 0).Length > 3 Then
                        ' The text is wrapped to 98% of the stirrup box width and centered on
                        ' Xestribos.
                        DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, Xestribos, TextVerti_PReinf(n, 1), ScdryTextHeight, AnchoCajaEstribosVal * 0.98, TextVerti_PReinf(n, 0), TextStyle))
                        DXFid += 1
                    End If
                End If
            End If

            If TextVerti_PReinf(n + 1, 0) <> vbNullString Then
                If TextVerti_PReinf(n + 1, 0).Length > 3 Then
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, Xestribos, TextVerti_PReinf(n + 1, 1), ScdryTextHeight, AnchoCajaEstribosVal * 0.98, TextVerti_PReinf(n + 1, 0), TextStyle))
                    DXFid += 1
                End If
            End If

            If TextVerti(n, 0) <> vbNullString Then
                If TextVerti(n, 0).Length > 2 Then
                    DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, Xestribos, TextVerti(n, 1), ScdryTextHeight, AnchoCajaEstribosVal * 0.98, TextVerti(n, 0), TextStyle))
                    DXFid += 1
                End If
            End If

        Next

    End Sub

    Function VerticalString_Stirrup(cantidad As Double, S_Estribos As Double, DiametroE As Integer, DiametroG As Integer, Nudo As Boolean)

        Dim NotacionDeDiametroBarras As String = Settings.NotacionDiamTB.Text
        Dim Separacion_String As String = Settings.IndicativoSeparacionEstribosTB.Text

        Dim StringDiam As String
        Dim ETipo, HTipo As String : ETipo = ""

        ' The spacing is rounded to 3 decimals and formatted with the user pattern. When the
        ' pattern contains "000", exactly one trailing zero is dropped: with "0.000", 0.15 becomes
        ' "0.150" and then "0.15".
        HTipo = Double.Parse(Math.Round(S_Estribos, 3)).ToString(Settings.Redondeo_EstriboTB.Text)
        If InStr(HTipo, ".") > 0 And HTipo.Last = "0" And InStr(Settings.Redondeo_EstriboTB.Text, "000") > 0 Then
            HTipo = HTipo.Remove(HTipo.Length - 1)
        End If
        ' Diameter text is taken from the second cell of the Settings.DG row whose index is the
        ' diameter argument.
        StringDiam = (Settings.NotacionDeEstriboTB.Text + NotacionDeDiametroBarras) & Settings.DG.Rows(DiametroE).Cells(1).Value
        If Settings.GanchosEnEstribosCB.Checked Then
            StringDiam = StringDiam & Settings.SeparadorEstriboGanchoTB.Text & cantidad & (Settings.NotacionDeGanchoTB.Text & NotacionDeDiametroBarras) & Settings.DG.Rows(DiametroG).Cells(1).Value
        End If

        ' With the diameter option off, only the notations remain; the hook part still keeps its
        ' separator and count.
        If Not Settings.DiametroEstriboCB.Checked Then
            StringDiam = Settings.NotacionDeEstriboTB.Text
            If Settings.GanchosEnEstribosCB.Checked Then
                StringDiam = StringDiam & Settings.SeparadorEstriboGanchoTB.Text & cantidad & Settings.NotacionDeGanchoTB.Text
            End If
        End If

        Dim TextVerti As String


        ' ETipo stays empty here, so the spacing follows on the same line.
        TextVerti = cantidad & StringDiam & ETipo & Separacion_String & HTipo & NotacionUS_Draw

        If Nudo Then
            ' For joints, the short form keeps only the count and the bar notation and drops the
            ' spacing.
            If Settings.EstribosNudosCortoCB.Checked Then
                TextVerti = cantidad & StringDiam
            End If
        End If

        Return TextVerti

    End Function

    Sub DrawStirrupVertical()

        Dim Xestribos As Double
        If Settings.ESTRIBOSCENTROCB.Checked = True And Av_Vertical(1, ColumnIndex) = "" Then
            Xestribos = XcajaR1 + ((MaxNumTipCol / 2) + 0.5) * CDbl(Settings.SBVerticalesTB.Value) + (AnchoCajaEstribosVal / 2)
        Else
            Xestribos = XcajaR2 + (AnchoCajaEstribosVal / 2)
        End If

        Dim Val1, Val2, i As Integer
        Dim strStirrup As String
        Dim y1, y2, y1Joint As Double

        ' Cell 0 is passed as the count, cell 2 as the spacing, and cells 1 and 3 as the stirrup
        ' and hook diameter rows.
        For i = 0 To FormularioPpal.EstribosColumnasDG.RowCount - 1

            y1Joint = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(0).Value
            Val1 = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(1).Value
            strStirrup = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(2).Value
            Val2 = FormularioPpal.EstribosColumnasDG.Rows(i).Cells(3).Value
            ' The span bounds are divided by IDUnitsConv(0) and raised by the same bottom-edge
            ' offset that the wall method adds.
            y1 = (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) + Settings.BordeinferiorAlRefuerzoUD.Value
            y2 = (FormularioPpal.EstribosColumnasDG.Rows(i).Cells(5).Value / IDUnitsConv(0)) + Settings.BordeinferiorAlRefuerzoUD.Value

            VerticalDXF_Stirrup(y1Joint, strStirrup, Val1, Val2, y1, y2, Xestribos, False)

        Next

        ' Joint stirrups are handled after all spans, with True and the computed X. The wall
        ' method passes False and 0 and only reads EstribosVerticalNudoSTR back.
        GetJointStirrups(ColumnIndex, True, Xestribos)

    End Sub

    Sub VerticalDXF_Stirrup(cantidad As Double, S_Estribos As Double, DiametroE As Integer, DiametroG As Integer, Yo As Double, Yf As Double, Xestribos As Double, Nudo As Boolean)

        Dim NotacionDeDiametroBarras As String = Settings.NotacionDiamTB.Text
        Dim Separacion_String As String = Settings.IndicativoSeparacionEstribosTB.Text

        Dim StringDiam As String
        ' \P puts the spacing on a second MText line unless EstriboUnNivelCB asks for a single
        ' line.
        Dim ETipo, HTipo As String : ETipo = "\P"

        ' The arrays are filled as points, X at index 0 and Y at index 1, with index 2 left at 0.
        ' Y and textX are the two ends offset by the arrow width, and Textpt is the text position
        ' at Xestribos.
        Dim Y(2) As Double
        Dim textX(2) As Double
        Dim Textpt(2) As Double
        Textpt(0) = Xestribos
        Y(0) = Xestribos + CDbl(Settings.AnchoFlechaEstribosUD.Value)
        textX(0) = Xestribos + CDbl(Settings.AnchoFlechaEstribosUD.Value)

        If Settings.EstriboUnNivelCB.Checked Then
            ETipo = ""
        End If
        StringDiam = (Settings.NotacionDeEstriboTB.Text + NotacionDeDiametroBarras) & Settings.DG.Rows(DiametroE).Cells(1).Value
        ' Unlike VerticalString_Stirrup, the hook part here carries no separator or count.
        If Settings.GanchosEnEstribosCB.Checked Then
            StringDiam = StringDiam & (Settings.NotacionDeGanchoTB.Text & NotacionDeDiametroBarras) & Settings.DG.Rows(DiametroG).Cells(1).Value
        End If

        If Not Settings.DiametroEstriboCB.Checked Then
            StringDiam = Settings.NotacionDeEstriboTB.Text
            If Settings.GanchosEnEstribosCB.Checked Then
                StringDiam = StringDiam & Settings.NotacionDeGanchoTB.Text
            End If
        End If

        If Settings.EstriboUnNivelCB.Checked Then
            ETipo = ""
        End If


        Dim TextVerti, S_Estribos_Str As String
        HTipo = Double.Parse(Math.Round(S_Estribos, 3)).ToString(Settings.Redondeo_EstriboTB.Text)

        If InStr(HTipo, ".") > 0 And HTipo.Last = "0" And InStr(Settings.Redondeo_EstriboTB.Text, "000") > 0 Then
            HTipo = HTipo.Remove(HTipo.Length - 1)
        End If
        S_Estribos_Str = HTipo

        TextVerti = cantidad & StringDiam & ETipo & Separacion_String & S_Estribos_Str & NotacionUS_Draw

        If Nudo Then
            If Settings.EstribosNudosCortoCB.Checked Then
                TextVerti = cantidad & StringDiam
            End If
        End If
        ' In dimension mode the span becomes a vertical dimension from Yo to Yf, with its text at
        ' the midpoint.
        If Settings.CotasEstribosColCB.Checked Then

            Y(1) = Yo
            textX(1) = Yf
            Textpt(1) = (Y(1) + textX(1)) / 2

            ' DXFid advances by 1, 14 and 1 across the block record, the block and the dimension.
            ' DXFBlockId is raised only after DimensionV, so all three refer to the same block.
            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
            DXFid += 1
            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, Y, textX, Textpt, False, TextVerti, ScdryTextHeight, True))
            DXFid += 14
            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, StirrupDimStyle, Y, textX, Textpt, TextVerti, EscalaGeneral))
            DXFid += 1
            DXFBlockId += 1

        Else

            ' Without dimensions, the label is centered on the span at 90% of the box width,
            ' rotated 90 degrees when TextoEstribos90Cl is checked.
            If Settings.TextoEstribos90Cl.Checked Then
                DxfEntities.AppendText(DXF.MtextROT_MidCenter(DXFid, Sdrytextlayer, Xestribos, (Yo + Yf) / 2, ScdryTextHeight, AnchoCajaEstribosVal * 0.9, TextVerti, TextStyle, 90))
                DXFid += 1
            Else
                DxfEntities.AppendText(DXF.Mtext_MidCenter(DXFid, Sdrytextlayer, Xestribos, (Yo + Yf) / 2, ScdryTextHeight, AnchoCajaEstribosVal * 0.9, TextVerti, TextStyle))
                DXFid += 1
            End If
        End If

    End Sub

End Module
