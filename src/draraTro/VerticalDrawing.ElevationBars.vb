' Writes the DXF output for the vertical bars of one typology in an elevation drawing. Each row of
' FormularioPpal.ColRefuerzoColocadoDG whose typology matches becomes a polyline with optional
' 90-degree hooks, plus a rotated label, a symbol and optional dimensions. VerticalR_Draw first
' maps typology numbers to column positions and gathers per-filler values from Av_Vertical into
' Nmatriz. It then walks the bar rows in order: it builds a flat X,Y coordinate list for each bar
' and looks for a bar of the same typology that overlaps its top, to draw a lap. It then shifts
' and labels the bar. Lap marks set while one row is processed change how later rows are placed,
' and every write to DxfHT, DxfBlocks and DxfEntities advances DXFid so each entity gets its own
' id.
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System
Imports System.Array
Imports System.Collections
Imports System.Drawing.Imaging
Imports System.Linq
Imports System.Math
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Windows
Imports System.Xml.XPath
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports System.Windows.Controls
Imports System.Threading.Thread
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Conversion
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.ErrObject
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Information
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.VBMath
Imports Microsoft.Web
Imports Microsoft.Web.WebView2
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports alvenex.DraftingDemo
Imports Azure.Storage.Blobs.Models
Imports devDept.Eyeshot.Products
Imports System.Security.Cryptography
Imports Interaction_diagram_code
Imports System.Windows.Forms.DataVisualization.Charting
Imports SendGrid
Imports SendGrid.Helpers.Mail
Imports Newtonsoft.Json
Imports device

Partial Module VerticalDrawing

    Public Sub VerticalR_Draw(ByVal Tipologia As Integer)
        Dim NotaciondeDiam As String = Settings.NotacionDiamTB.Text
        ' The design panel's paint fills VOffsetTracker; a column printed before that panel was
        ' painted gets no offsets.
        If VOffsetTracker Is Nothing OrElse UBound(VOffsetTracker) < FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1 Then
            ' Preserve keeps the offsets already recorded; the added entries are zero, which the
            ' rest of the method reads as a bar drawn without offset.
            ReDim Preserve VOffsetTracker(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1)
        End If

        Dim AngleTotalLenght, AngleTotalHeight, RefuerzoTotalii As Double
        ' Flat polyline list X0,Y0,X1,Y1,…: even indexes are X and odd indexes are Y, which is why
        ' later loops step by 2 from 0 to move bars sideways and from 1 to move them vertically.
        Dim BarCoord(3) As Double
        Dim Htunit As Double
        Dim Badilla_T, Badilla_R As Double
        ' Overlap length between this bar's straight top and the start of the bar that continues
        ' above it.
        Dim Empalme_max As Double = 0.0#
        Dim Xbarra As Double
        Dim SeparacionRefuerzoVerticalAux(0 To 1) As Double
        Dim PtoKTraslapo(2) As Double
        Dim PtoKAyudaTraslapo(2) As Double
        Dim PtoKInicioAyudaTraslapo(2) As Double

        Dim TextoBarra As String

        ' Horizontal distance to the left of the bar at which lap and level dimension lines are
        ' anchored.
        Dim LinTunit As Double = Settings.DistanciaCotaATraslapoUD.Value
        Dim Rfmt As String = Settings.RedondeoTB.Text 'No. decimals

        ' Per-row lap mark, zero for every row at the start of each call; a lap found on row i
        ' marks the upper row k with 0 or 1, so the bar above alternates side relative to the one
        ' below.
        Dim TraslapoColumna(FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1) As Integer
        Dim VCuantia As Double
        Dim LadColID As Integer = 1
        Dim TipoColumnaProy() As Integer = {0} 'Vector que guarda la posición que ocupa la columna en la tabla de preview
        Dim MXcolT As Integer = MaxNumTipCol 'Numero de columnas que hay en la tabla de preview
        ' Rows that took part in a lap; these rows are excluded from the dimension measured from
        ' the bar's bottom.
        Dim ListaMuroRef As New ArrayList
        Dim BarDiameter As Double
        Dim AcotasMenores() As String = (Split(Av_Vertical(10, ColumnIndex), "-"))

        Dim Nmatriz() As String
        Dim End_vertical As Integer = 0

        ' When SysVar(16) is set, progress markers like this one are written to the console, which
        ' helps locate the stage that fails.
        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: Set types" + vbNewLine)

        If Av_Vertical(1, ColumnIndex) <> "" Then
            If TipologiasMuro.Count = 0 Then
                Exit Sub
            Else
                ' Sized to the larger of MaxNumTipCol and the highest typology number, so any
                ' listed typology can be used as an index; unlisted typologies keep position 0.
                TipoColumnaProy = New Integer(Math.Max(MaxNumTipCol, TipologiasMuro.Cast(Of Integer).Max())) {}
                For iT As Integer = 0 To TipologiasMuro.Count - 1
                    ' Positions are 1-based in list order, e.g. TipologiasMuro = {3,5} gives
                    ' TipoColumnaProy(3)=1 and TipoColumnaProy(5)=2.
                    TipoColumnaProy(TipologiasMuro(iT)) = iT + 1 'esto es una anotacion en la fila superior de la tabla que indica el tipo
                Next
                ' With a typology list, the number of positions for the left/right split below is
                ' the list length rather than MaxNumTipCol.
                MXcolT = TipologiasMuro.Count
            End If
        Else
            ' Without a typology list, the mapping is the identity: typology n sits at position n.
            TipoColumnaProy = New Integer(MaxNumTipCol) {}
            For i As Integer = 0 To MaxNumTipCol
                TipoColumnaProy(i) = i
            Next
        End If

        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: Set types (2nd part)" + vbNewLine)

        If Av_Vertical(1, ColumnIndex) <> "" Then
            If TipologiasMuro.Count = 0 Then
                Exit Sub
            Else
                ' Nmatriz is indexed by 0-based filler position F, so typology t later reads
                ' Nmatriz(t - 1).
                ReDim Nmatriz(Math.Max(MaxNumTipCol, TipologiasMuro.Cast(Of Integer).Max()) - 1)

                For Each i As Object In WallsToDraw
                    ' Av_Vertical(10, …) holds groups separated by "-", each a comma list with one
                    ' field per filler position.
                    Dim TypMult() = Split(Av_Vertical(10, i), "-")
                    'Para columnas multirelleno, se marcan todos los rellenos que son simétricos, y se repiten en cada muro
                    Dim FillersTyp = Split(Av_Vertical(16, i), "-")
                    Dim RellenosQueRepiten As New ArrayList
                    For K As Integer = 0 To UBound(FillersTyp)
                        Dim aux = Split(FillersTyp(K), ",")
                        ' Av_Vertical(16, …) groups are read as triples; the third value of each
                        ' triple, made 0-based, marks a filler whose value is copied. An empty
                        ' first field means the group has nothing to add.
                        For J As Integer = 0 To UBound(aux) Step 3
                            If aux(0) = "" Then Exit For
                            If Not RellenosQueRepiten.Contains(CInt(aux(J + 2)) - 1) Then RellenosQueRepiten.Add(CInt(aux(J + 2)) - 1)
                        Next
                    Next
                    'Guarda la cuantía en función del tipo, y lo hace buscando entre todos los muros a dibujar
                    For Z As Integer = 0 To UBound(TypMult)
                        Dim aux1 = Split(TypMult(Z), ",")
                        For F As Integer = 0 To UBound(aux1)
                            ' Only marked filler positions with a non-empty field are stored;
                            ' later groups and later walls overwrite earlier values for the same
                            ' position.
                            If RellenosQueRepiten.Contains(F) Then
                                If aux1(F) <> "" Then
                                    Nmatriz(F) = aux1(F)
                                End If
                            End If
                        Next
                    Next

                Next

            End If
        Else
            ' Same parsing as above, but for the current ColumnIndex alone.
            ReDim Nmatriz(MaxNumTipCol - 1)
            Dim TypMult() = Split(Av_Vertical(10, ColumnIndex), "-")
            'Para columnas multirelleno, se marcan todos los rellenos que son simétricos, y se repiten en cada muro
            Dim FillersTyp = Split(Av_Vertical(16, ColumnIndex), "-")
            Dim RellenosQueRepiten As New ArrayList
            For K As Integer = 0 To UBound(FillersTyp)
                Dim aux = Split(FillersTyp(K), ",")
                For J As Integer = 0 To UBound(aux) Step 3
                    If aux(0) = "" Then Exit For
                    If Not RellenosQueRepiten.Contains(CInt(aux(J + 2)) - 1) Then RellenosQueRepiten.Add(CInt(aux(J + 2)) - 1)
                Next
            Next
            'Guarda la cuantía en función del tipo, y lo hace buscando entre todos los muros a dibujar
            For Z As Integer = 0 To UBound(TypMult)
                Dim aux1 = Split(TypMult(Z), ",")
                For F As Integer = 0 To UBound(aux1)
                    If RellenosQueRepiten.Contains(F) Then
                        If aux1(F) <> "" Then
                            Nmatriz(F) = aux1(F)
                        End If
                    End If
                Next
            Next
        End If

        If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: start" + vbNewLine)

        ' Rows are handled in index order, and that order matters because lap marks written for
        ' row k are read when row k's turn comes.
        For i As Integer = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1 'Realiza los cálculos para cada fila del Collection
            ' Resets BarCoord to four zeros, because the previous row may have grown it with hook
            ' or lap points.
            ReDim BarCoord(3)
            ' Rows of other typologies are skipped, so each typology needs its own call.
            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(6).Value <> Tipologia Then Continue For

            RefuerzoTotalii = 0
            AngleTotalLenght = 0
            Badilla_T = 0
            Badilla_R = 0
            AngleTotalHeight = 0
            Empalme_max = 0.0#
            ReDim SeparacionRefuerzoVerticalAux(0 To 1)

            ' Start height of the bar, the Y of its lowest straight point.
            Htunit = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: initial coordinates" + vbNewLine)

            If (Settings.ESTRIBOSCENTROCB.Checked = True And Av_Vertical(1, ColumnIndex) = "") Then 'horizontal position of first bar from left
                ' CInt rounds halves to even, so with MXcolT = 5 the split is at 2 and positions 3
                ' to 5 count as the right half; with 7 it is at 4.
                If TipoColumnaProy(Tipologia) <= CInt(MXcolT / 2) Then
                    Xbarra = XcajaR1 + Settings.SBVerticalesTB.Value * TipoColumnaProy(Tipologia)
                Else
                    ' Simplifies to XcajaR1 + spacing × (position + 1): right-half bars sit one
                    ' spacing further right. For example, spacing 0.1, MXcolT 4, position 3 gives
                    ' XcajaR1 + 0.4 instead of 0.3, leaving a gap at the centre.
                    Xbarra = XcajaR1 + (MXcolT + 1) * Settings.SBVerticalesTB.Value - (Settings.SBVerticalesTB.Value * (MXcolT - TipoColumnaProy(Tipologia)))
                End If
            Else
                Xbarra = XcajaR1 + Settings.SBVerticalesTB.Value * TipoColumnaProy(Tipologia)
            End If

            BarCoord(0) = Xbarra
            BarCoord(1) = Htunit 'First Y coordinate

            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                ' Each 90-degree hook adds one point (two values) to the polyline.
                ReDim Preserve BarCoord(UBound(BarCoord) + 2)
            End If

            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                ReDim Preserve BarCoord(UBound(BarCoord) + 2)
            End If

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: hooks" + vbNewLine)

            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then 'Inferior gancho
                Badilla_T = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                If Settings.GanchosHaciaUnLado.Checked = False Then
                    ' Unless hooks are set to one side, right-half bars get a negative leg, so
                    ' their hooks point left, toward the inside.
                    If TipoColumnaProy(Tipologia) > CInt(MXcolT / 2) Then Badilla_T = -Badilla_T
                End If
                ' With a bottom hook, the polyline starts at the hook tip and runs to the bottom
                ' corner at Xbarra.
                BarCoord(0) = Xbarra + Badilla_T 'Primera coordenada
                BarCoord(1) = Htunit
                BarCoord(2) = Xbarra 'Primera coordenada
                BarCoord(3) = Htunit
            End If

            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then 'Superior gancho
                Badilla_R = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                If Settings.GanchosHaciaUnLado.Checked = False Then
                    If TipoColumnaProy(Tipologia) > CInt(MXcolT / 2) Then Badilla_R = -Badilla_R
                End If
                ' With a top hook, the last point is the hook tip and the point before it is the
                ' top corner at Xbarra; with both hooks these are indexes 4–7, with the top hook
                ' only indexes 2–5.
                BarCoord(UBound(BarCoord) - 1) = Xbarra + Badilla_R 'Primera coordenada
                BarCoord(UBound(BarCoord) - 3) = Xbarra
            Else
                ' Without a top hook, the last point is the straight top at Xbarra.
                BarCoord(UBound(BarCoord) - 1) = Xbarra 'Primera coordenada
            End If

            'Segunda coordenada;
            AngleTotalLenght = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - Math.Abs(Badilla_T) - Math.Abs(Badilla_R)
            ' The straight part is the row length minus both hook legs, so straight plus hooks
            ' still equals the given length. For example, length 3.0 with two 0.2 legs gives 2.6;
            ' a start at 1.0 gives a top at 3.6.
            AngleTotalHeight = Htunit + AngleTotalLenght
            BarCoord(UBound(BarCoord)) = AngleTotalHeight

            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then 'Segundo gancho
                ' With a top hook, both the top corner and the hook tip share the top height.
                BarCoord(UBound(BarCoord) - 2) = AngleTotalHeight
                BarCoord(UBound(BarCoord)) = AngleTotalHeight
            End If

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: splice" + vbNewLine)
            ' Looks for the bar that continues above this one; only the first match is used.
            For k As Integer = 0 To FormularioPpal.ColRefuerzoColocadoDG.RowCount - 1 'En caso de radio auto miramos si las superiores llegan más alto cortando el paso al refuerzo
                ' An offset bar never gets a lap; an offset bar k is never taken as the continuing
                ' bar.
                If VOffsetTracker(i) <> 0 Then Exit For
                If VOffsetTracker(k) <> 0 Then Continue For

                Dim BarCoord_T(3) As Double
                Dim Badilla_TT As Double = 0
                Dim Badilla_TR As Double = 0

                ' Leg lengths are summed unsigned here, so the straight top matches the one
                ' computed for the bar itself even when the hook was negated.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(4).Value = "90" Then 'Gancho inferior sup
                    Badilla_TR = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value).Cells(5).Value
                End If

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(5).Value = "90" Then 'Gancho superior sup
                    Badilla_TR += Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(1).Value).Cells(5).Value
                End If

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then 'Gancho inferior inf
                    Badilla_TT = Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then 'Gancho superior inf
                    Badilla_TT += Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If

                BarCoord_T(0) = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0) 'Coordenada top
                BarCoord_T(1) = FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(3).Value / IDUnitsConv(0) 'Coordenada bottonm
                ' Straight top of bar i, equal to its start plus its length minus both hook legs.
                BarCoord_T(2) = BarCoord_T(0) + FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - Badilla_TT 'Coordenada top final
                BarCoord_T(3) = BarCoord_T(1) + FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(2).Value / IDUnitsConv(8) - Badilla_TR 'Coordenada bottonm
                ' A lap exists when bar k starts at or below the straight top of i and reaches
                ' higher than it, e.g. i from 1.0 to 3.6 and k from 3.0 to 6.0.
                If Tipologia = FormularioPpal.ColRefuerzoColocadoDG.Rows(k).Cells(6).Value _
                And BarCoord_T(2) >= BarCoord_T(1) And BarCoord_T(3) > BarCoord_T(2) _
                And i <> k Then 'BarCoord_T(2) = compara el traslapo con el top de la inferior
                    ' Overlap length, 3.6 − 3.0 = 0.6 in the example above.
                    Empalme_max = Math.Abs(BarCoord_T(2) - BarCoord_T(1))
                    ' Overlaps under 0.05 are treated as bars that only touch: no lap, no mark and
                    ' no dimension.
                    If Empalme_max < 0.05 Then Exit For

                    ' Only a bar whose top-end cell is exactly "0" goes on to a lap; any other
                    ' value, "90" included, ends the search for this bar with nothing drawn.
                    If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value <> "0" Then Exit For 'No dibuja empalme a 0 porque el hueco se dibujará con el gancho superior

                    If Settings.EmpalmeSinQuiebreCOl.Checked = False Then
                        ReDim Preserve BarCoord(UBound(BarCoord) + 4)
                        ' Adds two points and rewrites the old top so the bar rises to below the
                        ' lap, cranks sideways by the lap separation over an equal rise, then runs
                        ' the lap length offset left. For example, top 3.6, overlap 0.6 and
                        ' separation 0.05 give (X,2.95), (X−0.05,3.0), (X−0.05,3.6).
                        BarCoord(UBound(BarCoord)) = BarCoord(UBound(BarCoord) - 4)
                        BarCoord(UBound(BarCoord) - 1) = Xbarra - Settings.SeparacionTraslaposTB.Value
                        BarCoord(UBound(BarCoord) - 2) = BarCoord(UBound(BarCoord)) - Empalme_max

                        BarCoord(UBound(BarCoord) - 3) = BarCoord(UBound(BarCoord) - 1)
                        BarCoord(UBound(BarCoord) - 4) = BarCoord(UBound(BarCoord)) - Empalme_max - Settings.SeparacionTraslaposTB.Value

                        BarCoord(UBound(BarCoord) - 5) = Xbarra
                    End If

                    ' Gives bar k the opposite mark from bar i. Rows 0, 1 and 2 lapping in turn
                    ' get marks 0, 1 and 0, so only the middle bar is shifted later.
                    If TraslapoColumna(i) = 1 Then
                        TraslapoColumna(k) = 0
                    Else
                        TraslapoColumna(k) = 1
                    End If


                    PtoKTraslapo(0) = Xbarra
                    PtoKAyudaTraslapo(0) = Xbarra
                    ' The vertical offset is added here because BarCoord gets it only later; the
                    ' lap dimension spans from the lap start up to the straight top.
                    PtoKTraslapo(1) = BarCoord(UBound(BarCoord)) - Empalme_max + Settings.BordeinferiorAlRefuerzoUD.Value
                    PtoKAyudaTraslapo(1) = BarCoord(UBound(BarCoord)) + Settings.BordeinferiorAlRefuerzoUD.Value
                    ' The dimension line sits LinTunit left of the bar, halfway up the lap.
                    PtoKInicioAyudaTraslapo(0) = PtoKTraslapo(0) - LinTunit
                    PtoKInicioAyudaTraslapo(1) = (PtoKTraslapo(1) + PtoKAyudaTraslapo(1)) / 2

                    If Settings.AcotarTraslaposCB.Checked = True Then
                        DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                        DXFid += 1
                        DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, False, Double.Parse(Math.Round(PtoKAyudaTraslapo(1) - PtoKTraslapo(1), 2)).ToString(Rfmt), ScdryTextHeight, False))
                        ' The id counter advances 1, 14 and 1 around the three DXF writes; the
                        ' same sequence is repeated for every dimension in this method.
                        DXFid += 14
                        DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, "", EscalaGeneral))
                        DXFid += 1
                        DXFBlockId += 1
                    End If

                    If Settings.CotaRefNivelColCB.Checked = True Then
                        ' The last ColGeomDG row gives the base level; the walk then goes up two
                        ' rows at a time, testing row l's span and then adding rows l and l − 1 to
                        ' reach the next level.
                        Dim FTop As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0)
                        For l As Integer = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2
                            ' Finds the level band that holds the bar's straight top. For example,
                            ' base 0, row l = 3.0 and row l − 1 = 0.5 give a first band from 0 to
                            ' 3.0, and the next band starts at 3.5.
                            If AngleTotalHeight > FTop And AngleTotalHeight < FTop + (FormularioPpal.ColGeomDG.Rows(l).Cells(1).Value / IDUnitsConv(0)) Then
                                ' Dimensions from that band's base level up to the lap start.
                                PtoKTraslapo(1) = FTop + Settings.BordeinferiorAlRefuerzoUD.Value
                                PtoKAyudaTraslapo(1) = BarCoord(UBound(BarCoord)) - Empalme_max + Settings.BordeinferiorAlRefuerzoUD.Value
                                PtoKInicioAyudaTraslapo(1) = (PtoKTraslapo(1) + PtoKAyudaTraslapo(1)) / 2

                                DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                                DXFid += 1
                                DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, False, Double.Parse(Math.Round(PtoKAyudaTraslapo(1) - PtoKTraslapo(1), 2)).ToString(Rfmt), ScdryTextHeight, False))
                                DXFid += 14
                                DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, "", EscalaGeneral))
                                DXFid += 1
                                DXFBlockId += 1
                                Exit For
                            Else
                                FTop = FTop + FormularioPpal.ColGeomDG.Rows(l).Cells(1).Value / IDUnitsConv(0) + FormularioPpal.ColGeomDG.Rows(l - 1).Cells(1).Value / IDUnitsConv(0)
                            End If
                        Next
                    End If
                    ' Both lapping rows are recorded so they get no bottom-referenced dimension.
                    If ListaMuroRef.Contains(k) = False Then ListaMuroRef.Add(k)
                    If ListaMuroRef.Contains(i) = False Then ListaMuroRef.Add(i)
                    Exit For
                End If
            Next

            'traslapos acotados desde inferior
            If Settings.CotaRefNivelColCB.Checked = True And VOffsetTracker(i) = 0 Then
                ' Walks the same level bands to find a level that falls inside this bar, which did
                ' not take part in any lap.
                Dim FBottom As Double = FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0)

                If ListaMuroRef.Contains(i) = False Then
                    For l As Integer = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2
                        ' The band base must lie strictly between the bar's start and top, and the
                        ' bar must start above the base level. Because of this, the first pass,
                        ' where FBottom is the base, never matches.
                        If FBottom > Htunit And FBottom < AngleTotalHeight And Htunit > FormularioPpal.ColGeomDG.Rows(FormularioPpal.ColGeomDG.RowCount - 1).Cells(1).Value / IDUnitsConv(0) Then
                            PtoKTraslapo(0) = Xbarra
                            PtoKAyudaTraslapo(0) = Xbarra

                            PtoKInicioAyudaTraslapo(0) = PtoKTraslapo(0) - LinTunit
                            PtoKTraslapo(1) = Htunit + Settings.BordeinferiorAlRefuerzoUD.Value
                            ' Subtracts the last added row, so the target is the top of the band
                            ' below. For example, base 0, rows 3.0 and 0.5, and a bar from 1.0 to
                            ' 3.6 give FBottom 3.5 and a dimension from 1.0 to 3.0, labelled 2.00.
                            PtoKAyudaTraslapo(1) = FBottom + Settings.BordeinferiorAlRefuerzoUD.Value - (FormularioPpal.ColGeomDG.Rows(l + 1).Cells(1).Value / IDUnitsConv(0))
                            PtoKInicioAyudaTraslapo(1) = (PtoKTraslapo(1) + PtoKAyudaTraslapo(1)) / 2

                            DxfHT.AppendText(DXF.DimensionBlockRecord(DXFid, DXFBlockId))
                            DXFid += 1
                            DxfBlocks.AppendText(DXF.DimensionBlock(DXFid, DXFBlockId, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, False, Double.Parse(Math.Round(PtoKAyudaTraslapo(1) - PtoKTraslapo(1), 2)).ToString(Rfmt), ScdryTextHeight, False))
                            DXFid += 14
                            DxfEntities.AppendText(DXF.DimensionV(DXFid, ReinfDimlayer, DXFBlockId, InternalDimstyle, PtoKTraslapo, PtoKAyudaTraslapo, PtoKInicioAyudaTraslapo, "", EscalaGeneral))
                            DXFid += 1
                            DXFBlockId += 1
                            Exit For
                        Else
                            FBottom = FBottom + (FormularioPpal.ColGeomDG.Rows(l).Cells(1).Value / IDUnitsConv(0)) + (FormularioPpal.ColGeomDG.Rows(l - 1).Cells(1).Value / IDUnitsConv(0))
                        End If

                    Next
                End If


            End If

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: bar position" + vbNewLine)

            ' A bar marked 1 may be shifted left by the lap separation; VCuantia keeps the text
            ' aligned with it.
            If TraslapoColumna(i) = 0 Then
                VCuantia = 0
            ElseIf TraslapoColumna(i) = 1 Then
                VCuantia = Settings.SeparacionTraslaposTB.Value
            End If

            ' Offset bars are moved right by the lap separation as a whole.
            If VOffsetTracker(i) <> 0 Then
                For k As Integer = 0 To UBound(BarCoord) Step 2
                    BarCoord(k) = BarCoord(k) + Settings.SeparacionTraslaposTB.Value
                Next

                ' Puts the top hook tip to the right of the top corner, whatever sign the leg had,
                ' so an offset bar always hooks right.
                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then BarCoord(UBound(BarCoord) - 1) = BarCoord(UBound(BarCoord) - 3) + Math.Abs(Badilla_R)
            End If

            ' When bars lap without a crank, a marked bar is moved sideways whole, so both lapping
            ' bars stand side by side; otherwise VCuantia is cleared so the label is not moved.
            If Settings.EmpalmeSinQuiebreCOl.Checked = True Or TraslapoColumna(i) > 1 Then
                For k As Integer = 0 To UBound(BarCoord) Step 2
                    BarCoord(k) = BarCoord(k) - VCuantia
                Next
            Else
                VCuantia = 0
            End If

            ' Raises every Y by BordeinferiorAlRefuerzoUD; the dimensions above added the same
            ' amount on their own.
            For k As Integer = 1 To UBound(BarCoord) Step 2
                BarCoord(k) = BarCoord(k) + Settings.BordeinferiorAlRefuerzoUD.Value
            Next

            'Texto cuantía
            'calcula las coordenadas del texto
            If Settings.AlternarTextoCol.Checked = True Then
                ' With alternating text, bars marked 1 are labelled on the left and the others on
                ' the right; both follow any sideways shift.
                If TraslapoColumna(i) = 1 Then
                    SeparacionRefuerzoVerticalAux(0) = Xbarra - Settings.SeparacionTXTvertTB.Value - VCuantia
                Else
                    SeparacionRefuerzoVerticalAux(0) = Xbarra + Settings.SeparacionTXTvertTB.Value - VCuantia
                End If
            Else
                SeparacionRefuerzoVerticalAux(0) = Xbarra - Settings.SeparacionTXTvertTB.Value - VCuantia
            End If

            If VOffsetTracker(i) <> 0 Then
                ' For offset bars, BarCoord(UBound − 3) is always an X on the straight shaft, so
                ' the label goes to its right.
                SeparacionRefuerzoVerticalAux(0) = BarCoord(UBound(BarCoord) - 3) + Settings.SeparacionTXTvertTB.Value
            End If

            ' The label is centred at the middle height of the bar.
            SeparacionRefuerzoVerticalAux(1) = (Htunit + AngleTotalHeight) / 2 + Settings.BordeinferiorAlRefuerzoUD.Value / 2

            ' Total length is rebuilt from the rounded hook legs plus the straight part, e.g. 0.2
            ' + 0.2 + 2.6 = 3.0.
            RefuerzoTotalii = Math.Round(Math.Abs(Badilla_T), 2) + Math.Round(Math.Abs(Badilla_R), 2) + AngleTotalLenght

            Dim InitialLength As String = Nothing
            If Settings.LongitudRectaLongitudTotal.Checked = True Then
                ' For hooked bars, the label can show the straight length before the total,
                ' multiplied back by IDUnitsConv(8).
                If (Badilla_T <> 0 Or Badilla_R <> 0) Then InitialLength = Double.Parse(AngleTotalLenght * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) + NotacionUS_Draw + "/"
            End If

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: draw" + vbNewLine)

            ' Diameter of a circle whose area is the Settings.DG value, divided by 100 and rounded
            ' to 4 places. For example, 2.0 gives √(8/π) ≈ 1.5958, which becomes 0.0160.
            BarDiameter = Math.Round(((4 * Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(2).Value / Pi) ^ 0.5) / 100, 4)
            ' A width of zero draws the polyline as a thin line.
            If Settings.ImprimirGrosorCB.Checked = False Then BarDiameter = 0
            If Settings.BarrasAColorCB.Checked = True Then
                DxfEntities.AppendText(DXF.LWpolylineColor(DXFid, Reinforcementlayer, BarCoord, False, Settings.BarColors(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).ToArgb, BarDiameter))
                DXFid += 1
            Else
                DxfEntities.AppendText(DXF.LWpolyline(DXFid, Reinforcementlayer, BarCoord, False, BarDiameter))
                DXFid += 1

            End If


            'Texto
            TextoBarra = FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(0).Value & NotaciondeDiam & Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(1).Value & Settings.NotacionLongitudTB.Text & InitialLength & Double.Parse(RefuerzoTotalii * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
            ' The label is drawn rotated 90 degrees, along the bar.
            DxfEntities.AppendText(DXF.MtextROT_MidCenter(DXFid, textlayer, SeparacionRefuerzoVerticalAux(0), SeparacionRefuerzoVerticalAux(1), Maintextheight, MtextWidth, TextoBarra, TextStyle, 90))
            DXFid += 1

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: symbol" + vbNewLine)

            ' Places the symbol below the label, using an estimated half label length of 0.73 ×
            ' text height per character; it uses the Nmatriz value gathered for this typology.
            DibujoConvencion(SeparacionRefuerzoVerticalAux(0) - 0.03, SeparacionRefuerzoVerticalAux(1) - 0.73 * Maintextheight * TextoBarra.Length / 2 - (Settings.RadioConvAlzadoUD.Value * 5), Nmatriz(Tipologia - 1), Settings.RadioConvAlzadoUD.Value, SeparacionRefuerzoVerticalAux(0), SeparacionRefuerzoVerticalAux(1) - 0.73 * Maintextheight * TextoBarra.Length / 2 - (Settings.RadioConvAlzadoUD.Value * 3) - (Settings.RadioEncierraTextoUD.Value * 1.5), 90, 1, False, True)

            ' A "Mecánico" top end gets a hatched 0.1 by 0.2 box centred on the bar's last point.
            If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                Dim PointsVal(0 To 7) As Double
                PointsVal(0) = BarCoord(UBound(BarCoord) - 1) - 0.05
                PointsVal(1) = BarCoord(UBound(BarCoord)) - 0.1
                PointsVal(2) = PointsVal(0) + 0.1
                PointsVal(3) = PointsVal(1)
                PointsVal(4) = PointsVal(2)
                PointsVal(5) = PointsVal(3) + 0.2
                PointsVal(6) = PointsVal(0)
                PointsVal(7) = PointsVal(5)
                DxfEntities.AppendText(DXF.HatchSQ(DXFid, Reinforcementlayer, patternName, PointsVal))
                DXFid += 1
            End If

            If SysVar(16) = True Then FormularioPpal.Consola.AppendText("Vertical Rbar: done" + vbNewLine)

            If Settings.TextoLongitudGanchos.Checked = True Then
                ' Hook lengths are written beside the polyline's second point, 0.05 to its right.
                Dim XgancTXX As Double = BarCoord(2) + 0.05
                If Settings.GanchosHaciaUnLado.Checked = False And TipoColumnaProy(Tipologia) > CInt(MXcolT / 2) And VOffsetTracker(i) = 0 Then
                    Dim Valortxt = Str(Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value)
                    ' For bars hooking left, the text is moved left by its estimated width, at
                    ' 0.65 × text height per character; Str adds a leading space for positive
                    ' numbers, which is counted in that width.
                    XgancTXX = BarCoord(2) - (Valortxt.Length * 0.65 * ScdryTextHeight) - 0.05
                End If

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    ' The bottom hook length goes just above the bar's starting height.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, XgancTXX, BarCoord(1) + 0.05, ScdryTextHeight, Double.Parse(Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text), 0, TextStyle))
                    DXFid += 1
                End If

                If FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    ' The top hook length goes 0.1 above the value stored at index 5.
                    DxfEntities.AppendText(DXF.Text(DXFid, Sdrytextlayer, XgancTXX, BarCoord(5) + 0.1, ScdryTextHeight, Double.Parse(Settings.DG.Rows(FormularioPpal.ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value * IDUnitsConv(8)).ToString(Settings.Redondeo_RefTB.Text), 0, TextStyle))
                    DXFid += 1
                End If
            End If
        Next

    End Sub

End Module
