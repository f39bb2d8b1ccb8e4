' Checks strong-column/weak-beam conditions for the columns named in a comma list. A first pass
' matches each column segment to the beams whose start or end node lies at its base. For each
' match it derives the beam end's flexural capacity, resolves it by the beam's plan angle, and
' stores it in CBeam as strings: commas separate beams and underscores separate levels. A second
' pass reads CBeam back into the ResultsDGTop grid, together with column load extremes and
' azimuth-rotated beam moments. When CVCheck is set, a third pass hands each level's demands to
' GetCFResults and flags ratios under 1.2.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot.Fem
Imports devDept.Serialization
Imports devDept.Eyeshot.Translators
Imports System
Imports System.Collections.Generic



Partial Module ColumnsModule



    ''' <summary>
    ''' Actuales names the columns to process. Nivel, when not empty, narrows the work to one level,
    ''' and CVCheck adds the ratio pass. Results go to the BC_TABLE dialog, which is shown modally
    ''' at the end unless an early exit intervenes. Unhandled errors end as a console message from
    ''' the outer handler. Av_Vertical, DisBeams, Av_Beams and ColumnIndex must be loaded before the
    ''' call.
    ''' </summary>
    Public Sub Cf(CVCheck As Boolean, Actuales As String, Nivel As String)

        ' Declared outside the Try because both passes use it. The first pass fills it per column,
        ' and the second pass overwrites it with column k's levels when Nivel is set.
        Dim Pisos() As String 'Niveles de la columna

        Try

            ' Holds every name from Actuales. Membership in this list decides which columns are
            ' handled in all three passes, including which dropdown entries the ratio pass
            ' selects.
            Dim BBeam As New ArrayList 'Array con los elementos de vigas inmediatamente superiores (En un sólo Nivel, es decir 1 valor) 
            Dim Act() As String
            Act = Split(Actuales, ",")

            ' Each comma-separated piece becomes one entry, including empty pieces produced by
            ' doubled or trailing commas.
            For q = 0 To UBound(Act)
                BBeam.Add(Act(q))
            Next

            ' Relative tolerance used by every coordinate and elevation match below: a value
            ' passes when value/target lies strictly between 0.988 and 1.012. For a target of
            ' 3.00, a value of 3.03 gives 1.010 and matches, while 3.05 gives 1.017 and does not.
            Dim Vr As Double 'Factor de selección de delimitadores horizontales aplicado al acero 

            Vr = 0.012

            ' One column per Av_Vertical element. For each matched beam end, rows 0 to 9
            ' accumulate the beam label, its DisBeams index, INI or FIN, four resolved moments,
            ' the plan angle and two steel values. Row 10 keeps the column name. Beams within one
            ' level are joined by commas and levels by underscores.
            Dim CBeam(10, UBound(Av_Vertical, 2)) As String 'Matriz extendida de Av_Vertical que guardará la información de vigas asociadas a cada columna
            ' Set to the matched beam's DisBeams row-2 value when any beam attaches to the
            ' segment. Left empty, it marks a segment with no framing beam.
            Dim Fd As String = Nothing 'Piso de inicio (Detallado)
            ' The code stores in row 0 the slope and in row 1 the intercept of each of the four
            ' domain sides, read as lines y = m·x + b.
            Dim B_Signs(1, 3) As Double 'Matriz que define la localización de columnas respecto a la viga [Iguales, restar; Iguales, está espec.; diferentes, restar; diferentes; está espec.]
            ' Eight numbers, x then y, for the four rotated domain corners. The bounding test
            ' reuses them for every beam of the current segment.
            Dim CBC(7) As Double 'Coordenadas Right Bottom Corner
            Dim ModifM As String = ""
            ' MaC holds the minimum steel amount and MyC the moment derived from it.
            Dim MyC, MaC As Double

            ' With two or fewer entries in either Av_Vertical or DisBeams there is nothing to
            ' pair, so the routine reports this and leaves before touching the dialog.
            If UBound(Av_Vertical, 2) <= 1 Or UBound(DisBeams, 2) <= 1 Then
                FormularioPpal.Consola.AppendText("Sin elementos suficientes para determinar columna fuerte-viga débil" + ControlChars.NewLine)
                Exit Sub
            End If

            ' The grid and both lists are cleared so each call starts from an empty table. The
            ' second pass relies on the row order added below.
            BC_TABLE.ResultsDGTop.Rows.Clear()
            BC_TABLE.No_BC.Items.Clear()
            BC_TABLE.No_BC2.Items.Clear()

            Dim AuxVec() As String
            ' A requested level is replaced by the entry just before it in the level list of the
            ' column at ColumnIndex. Segment kk is then kept only where Pisos(kk) equals that
            ' earlier level.
            If Nivel <> "" Then
                AuxVec = Split(Av_Vertical(4, ColumnIndex), ",")
                For e = 0 To UBound(AuxVec)
                    If AuxVec(e) = Nivel Then
                        Nivel = AuxVec(e - 1)
                        Exit For
                    End If
                Next
            End If

            ' First pass: builds CBeam for each selected column and adds one grid row per kept
            ' segment.
            For ii = 0 To UBound(Av_Vertical, 2) 'Iteramos todos los elementos de Av_Vertical
                ' Only columns whose name in Av_Vertical row 3 appears in the list are processed;
                ' the others leave their CBeam column empty.
                If BBeam.Contains(Av_Vertical(3, ii)) Then
                    Dim WID(), BaseX(), BaseY() As String
                    Dim AzimutC(), ColLev(), BeamID(), BeamGeo(), dStat() As String
                    ' These are comma lists stored per column. Index kk addresses a segment in
                    ' BaseX, BaseY, ColLev, Pisos, AzimutC and BeamID, while WID is read at 2·kk+1
                    ' and 2·kk+2.
                    WID = Split(Av_Vertical(6, ii), ",")    'Ancho del o los tramos de la columna
                    BaseX = Split(Av_Vertical(28, ii), ",")   'Coordenadas en "X" de la columna (nodo inferior) (En caso de haber n tramos, tendremos: n coordenadas)
                    BaseY = Split(Av_Vertical(29, ii), ",")   'Coordenadas en "Y" de la columna (nodo inferior) (En caso de haber n tramos, tendremos: n coordenadas)
                    ColLev = Split(Av_Vertical(30, ii), ",") 'Niveles de los n tramos de la columna (n valores)

                    AzimutC = Split(Av_Vertical(25, ii), ",") 'Azimut

                    Pisos = Split(Av_Vertical(4, ii), ",") 'Niveles
                    BeamID = Split(Av_Vertical(8, ii), ",") 'Identificadores de las vigas (Tanto inferiores como superiores)
                    BeamGeo = Split(Av_Vertical(9, ii), ",") 'Geometrías de las vigas (Tanto inferiores como superiores)

                    ' Split on dashes, not commas. Each piece either holds a domain size such as
                    ' "40x30" or has no "x", which selects the plain coordinate match.
                    dStat = Split(Av_Vertical(14, ii), "-") 'matriz que me dice si la columna "ii" está o no en un dominio

                    'Ahora, a cada nivel de la columna me crea una nueva fila con la información de columnas
                    For kk = 0 To UBound(BaseX, 1)

                        'CANCELAR PROCESAR INFORMACIÓN DE LA COLUMNA KK SI LA EXTRUDEMOS JUSTAMENTE EN ESE NIVEL
                        If Nivel <> "" Then
                            ' Only the segment at the adjusted level survives; all others add no
                            ' grid row.
                            If Nivel <> Pisos(kk) Then
                                Continue For
                            End If
                        End If

                        ' Every kept segment adds exactly one grid row. Cells 16 to 21 start as
                        ' "N/A", so the ratio pass skips rows that never receive results.
                        BC_TABLE.ResultsDGTop.Rows.Add()
                        For jj = 16 To 21
                            BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(jj).Value = "N/A"
                        Next


                        Dim be As Integer

                        ' Reset per segment so the decision after the beam loop reflects only this
                        ' segment.
                        Fd = ""

                        ' be selects which dStat piece applies: the last BeamGeo index whose text
                        ' equals this segment's BeamID.
                        For tr = 0 To UBound(BeamGeo, 1) 'Iteramos todas las geometrías de vigas de la columna
                            If BeamID(kk) = BeamGeo(tr) Then
                                be = tr 'Guardamos la posición de la geometría que concuerda con el identificador
                            End If                          'be será, entonces, la fila donde obtendré la información de la viga! (row(be))
                        Next

                        ' A segment without base coordinates or level aborts the whole call, so
                        ' the dialog is not shown.
                        If BaseX(kk) = "" Or BaseY(kk) = "" Or ColLev(kk) = "" Then
                            MsgBox("La columna " & Av_Vertical(3, ii) & " no tiene coordenadas definidas", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        ' Domain case: dStat "AxB" defines a rectangle around the column base,
                        ' rotated by the segment azimuth.
                        If InStr(dStat(be), "x") > 0 Then
                            Dim AuxVec0() As String
                            AuxVec0 = Split(dStat(be), "x")
                            ' A missing side defaults to 30, so "x25" becomes 30 by 25 and "40x"
                            ' becomes 40 by 30.
                            If AuxVec0(1) = "" Then
                                AuxVec0(1) = "30"
                            End If
                            If AuxVec0(0) = "" Then
                                AuxVec0(0) = "30"
                            End If
                            Dim CArr(7) As Double
                            ' These are the corners of an A×B rectangle centred on the origin,
                            ' taken counter-clockwise from (−A, −B). Each half side is the dStat
                            ' value divided by 200, so "40x30" gives ±0.2 and ±0.15. The following
                            ' lines rotate them by the column azimuth and move them to the column
                            ' base (BaseX, BaseY).
                            CArr(0) = -AuxVec0(0) / 200
                            CArr(1) = -AuxVec0(1) / 200
                            CArr(2) = AuxVec0(0) / 200
                            CArr(3) = -AuxVec0(1) / 200
                            CArr(4) = AuxVec0(0) / 200
                            CArr(5) = AuxVec0(1) / 200
                            CArr(6) = -AuxVec0(0) / 200
                            CArr(7) = AuxVec0(1) / 200

                            ' A 2D rotation by AzimutC(kk) degrees followed by translation. For
                            ' example, corner (−0.2, −0.15) at azimuth 90 becomes (0.15, −0.2),
                            ' then moved by the base coordinates.
                            CBC(0) = CArr(0) * Math.Cos(AzimutC(kk) * Math.PI / 180) - CArr(1) * Math.Sin(AzimutC(kk) * Math.PI / 180) + BaseX(kk)
                            CBC(1) = CArr(0) * Math.Sin(AzimutC(kk) * Math.PI / 180) + CArr(1) * Math.Cos(AzimutC(kk) * Math.PI / 180) + BaseY(kk)
                            CBC(2) = CArr(2) * Math.Cos(AzimutC(kk) * Math.PI / 180) - CArr(3) * Math.Sin(AzimutC(kk) * Math.PI / 180) + BaseX(kk)
                            CBC(3) = CArr(2) * Math.Sin(AzimutC(kk) * Math.PI / 180) + CArr(3) * Math.Cos(AzimutC(kk) * Math.PI / 180) + BaseY(kk)
                            CBC(4) = CArr(4) * Math.Cos(AzimutC(kk) * Math.PI / 180) - CArr(5) * Math.Sin(AzimutC(kk) * Math.PI / 180) + BaseX(kk)
                            CBC(5) = CArr(4) * Math.Sin(AzimutC(kk) * Math.PI / 180) + CArr(5) * Math.Cos(AzimutC(kk) * Math.PI / 180) + BaseY(kk)
                            CBC(6) = CArr(6) * Math.Cos(AzimutC(kk) * Math.PI / 180) - CArr(7) * Math.Sin(AzimutC(kk) * Math.PI / 180) + BaseX(kk)
                            CBC(7) = CArr(6) * Math.Sin(AzimutC(kk) * Math.PI / 180) + CArr(7) * Math.Cos(AzimutC(kk) * Math.PI / 180) + BaseY(kk)

                            'CBC Contiene las coordenadas del rectángulo asociado al dominio designado a la columna II.
                            'En este orden (Punto 1, punto 2, ...) definimos las rectas asociadas a cada lado del dominio(r, r, r, r)

                            B_Signs(0, 0) = (CBC(1) - CBC(3)) / (CBC(0) - CBC(2) + 0.000001)
                            ' Side from corner 1 to corner 2: slope first, then intercept through
                            ' corner 1. Adding 0.000001 to the run keeps a vertical side from
                            ' dividing by zero, giving a very large slope instead.
                            B_Signs(1, 0) = CBC(1) - B_Signs(0, 0) * CBC(0)

                            B_Signs(0, 1) = (CBC(3) - CBC(5)) / (CBC(2) - CBC(4) + 0.000001)
                            B_Signs(1, 1) = CBC(3) - B_Signs(0, 1) * CBC(2)

                            B_Signs(0, 2) = (CBC(5) - CBC(7)) / (CBC(4) - CBC(6) + 0.000001)
                            B_Signs(1, 2) = CBC(5) - B_Signs(0, 2) * CBC(4)

                            B_Signs(0, 3) = (CBC(7) - CBC(1)) / (CBC(6) - CBC(0) + 0.000001)
                            B_Signs(1, 3) = CBC(7) - B_Signs(0, 3) * CBC(6)
                        End If

                        ' Loops over every beam. A beam contributes at most once per segment,
                        ' through its start node (jump0) or, failing that, its end node (jump4).
                        For r = 0 To UBound(DisBeams, 2)

                            ' Tests the same dStat piece as above, so CBC holds the corners
                            ' computed for this segment.
                            If InStr(dStat(be), "x") > 0 Then

                                Dim CheckD As Boolean
                                Dim PD As Integer = 0

                                ' Start-node elevation test: DisBeams row 22 must match the
                                ' segment level plus both WID values within Vr. For example, 3.0 +
                                ' 0.25 + 0.25 = 3.5, so 3.52 passes with a ratio of about 1.006.
                                If ((DisBeams(22, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) > 1 - Vr) And ((DisBeams(22, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) < 1 + Vr) Then

                                    CheckD = True
                                    PD = 0
                                    ' Bounding-box rejection: the start point is discarded when
                                    ' its x lies more than 0.001 beyond all four corner x values
                                    ' on one side, or its y does likewise.
                                    If CDbl(DisBeams(20, r)) > CBC(0) + 0.001 And CDbl(DisBeams(20, r)) > CBC(2) + 0.001 And CDbl(DisBeams(20, r)) > CBC(4) + 0.001 And CDbl(DisBeams(20, r)) > CBC(6) + 0.001 Then
                                        CheckD = False
                                    ElseIf CDbl(DisBeams(20, r)) < CBC(0) - 0.001 And CDbl(DisBeams(20, r)) < CBC(2) - 0.001 And CDbl(DisBeams(20, r)) < CBC(4) - 0.001 And CDbl(DisBeams(20, r)) < CBC(6) - 0.001 Then
                                        CheckD = False

                                    ElseIf CDbl(DisBeams(21, r)) > CBC(1) + 0.001 And CDbl(DisBeams(21, r)) > CBC(3) + 0.001 And CDbl(DisBeams(21, r)) > CBC(5) + 0.001 And CDbl(DisBeams(21, r)) > CBC(7) + 0.001 Then
                                        CheckD = False

                                    ElseIf CDbl(DisBeams(21, r)) < CBC(1) - 0.001 And CDbl(DisBeams(21, r)) < CBC(3) - 0.001 And CDbl(DisBeams(21, r)) < CBC(5) - 0.001 And CDbl(DisBeams(21, r)) < CBC(7) - 0.001 Then
                                        CheckD = False
                                    End If

                                    ' For each side line, solves for the x where that line reaches
                                    ' the start point's y. It counts the sides whose x, rounded to
                                    ' three decimals plus 0.001, is at or right of the point.
                                    For jj = 0 To 3
                                        If Math.Round((CDbl(DisBeams(21, r)) - B_Signs(1, jj)) / (B_Signs(0, jj) + 0.000001), 3) + 0.001 >= CDbl(DisBeams(20, r)) Then
                                            PD += 1
                                        End If
                                    Next

                                    ' Cleared before each node test so a beam that fails both
                                    ' nodes carries no minimum moment.
                                    MyC = 0

                                    ' The start node counts as inside only when the count is
                                    ' positive and even and the bounding test passed. A count of 2
                                    ' attaches the beam by its start; 1 or 3 does not.
                                    If PD > 0 And PD Mod 2 = 0 And CheckD = True Then

                                        GoTo jump0
                                    End If
                                End If
                                ' If the start failed, the same elevation, bounding and side tests
                                ' run on the end node using rows 23 to 25. Here the side test
                                ' subtracts 0.001 instead of adding it.
                                If ((DisBeams(25, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) > 1 - Vr) And ((DisBeams(25, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) < 1 + Vr) Then

                                    PD = 0
                                    CheckD = True
                                    If CDbl(DisBeams(23, r)) > CBC(0) + 0.001 And CDbl(DisBeams(23, r)) > CBC(2) + 0.001 And CDbl(DisBeams(23, r)) > CBC(4) + 0.001 And CDbl(DisBeams(23, r)) > CBC(6) + 0.001 Then
                                        CheckD = False
                                    ElseIf CDbl(DisBeams(23, r)) < CBC(0) - 0.001 And CDbl(DisBeams(23, r)) < CBC(2) - 0.001 And CDbl(DisBeams(23, r)) < CBC(4) - 0.001 And CDbl(DisBeams(23, r)) < CBC(6) - 0.001 Then
                                        CheckD = False

                                    ElseIf CDbl(DisBeams(24, r)) > CBC(1) + 0.001 And CDbl(DisBeams(24, r)) > CBC(3) + 0.001 And CDbl(DisBeams(24, r)) > CBC(5) + 0.001 And CDbl(DisBeams(24, r)) > CBC(7) + 0.001 Then
                                        CheckD = False

                                    ElseIf CDbl(DisBeams(24, r)) < CBC(1) - 0.001 And CDbl(DisBeams(24, r)) < CBC(3) - 0.001 And CDbl(DisBeams(24, r)) < CBC(5) - 0.001 And CDbl(DisBeams(24, r)) < CBC(7) - 0.001 Then
                                        CheckD = False
                                    End If

                                    For jj = 0 To 3

                                        If Math.Round((CDbl(DisBeams(24, r)) - B_Signs(1, jj)) / (B_Signs(0, jj) + 0.000001), 3) - 0.001 >= CDbl(DisBeams(23, r)) Then
                                            PD += 1
                                        End If
                                    Next

                                    MyC = 0

                                    ' A passing end-node test jumps to the end-node capacity
                                    ' block.
                                    If PD > 0 And PD Mod 2 = 0 And CheckD = True Then
                                        GoTo jump4
                                    End If
                                End If
                                ' In the domain case, a beam matching neither node is skipped
                                ' without touching CBeam.
                                Continue For

                            Else 'La columna no está en dominio? Entonces, comparamos las X, Y: 

                                ' Coordinate case: the start node must match base x, base y and
                                ' elevation, each within Vr. The first failing check sends control
                                ' to jump3, jump2 or jump1, which all lead to the same end-node
                                ' tests.
                                MyC = 0

                                'Iguales LR (Left-Right)?
                                If Not ((DisBeams(20, r) + 0.000001) / (BaseX(kk) + 0.000001) > 1 - Vr And (DisBeams(20, r) + 0.000001) / (BaseX(kk) + 0.000001) < 1 + Vr) Then
                                    ' Because the tolerance is relative, it widens with the
                                    ' coordinate. At x = 10 the window is about ±0.12, while near
                                    ' zero only a nearly exact match passes.
                                    GoTo jump3
                                End If

                                'Iguales TD (Top-Down)?
                                If Not ((DisBeams(21, r) + 0.000001) / (BaseY(kk) + 0.000001) > 1 - Vr And (DisBeams(21, r) + 0.000001) / (BaseY(kk) + 0.000001) < 1 + Vr) Then
                                    GoTo jump2
                                End If

                                'Iguales por azimut?
                                If Not (((DisBeams(22, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) > 1 - Vr) And ((DisBeams(22, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) < 1 + Vr)) Then
                                    GoTo jump1
                                End If
                            End If


jump0:
                            ' Start-node block: records the beam as INI and computes its end
                            ' moments from index 0 of the moment lists.
                            ModifM = DisBeams(1, r)
                            ' Row 1 keeps the DisBeams index r of the matched beam.
                            CBeam(1, ii) = CBeam(1, ii) + CStr(r) + ","
                            CBeam(2, ii) = CBeam(2, ii) + "INI,"

                            Dim DBZ As Double = DisBeams(5, r) * 1000 'Guardamos la profundidad (Peralte) de la viga en [mm]
                            ' For example, a width of 0.30 and a cover of 0.04 give 300 − (0.04 +
                            ' 0.02)·1000 = 240.
                            Dim DBX As Double = (DisBeams(9, r) * 1000) - (Settings.RecubrimientoVigasTXT.Value + 0.02) * 1000 'Guardamos el ancho de la viga (b_w) en [mm]
                            Dim FC As Double = DisBeams(10, r) 'MPa
                            ' Minimum steel is the larger of 0.25·√FC and 1.4, divided by FyTB and
                            ' multiplied by DBZ·DBX. The switch happens at FC = 31.36: FC = 28
                            ' gives 1.32, so 1.4 is used, while FC = 35 gives 1.48.
                            If 0.25 * FC ^ 0.5 > 1.4 Then
                                MaC = 0.25 * FC ^ 0.5 / Settings.FyTB.Value * DBZ * DBX
                            Else
                                MaC = 1.4 / Settings.FyTB.Value * DBZ * DBX
                            End If

                            ' Moment from a rectangular stress block with steel MaC. DBX is the
                            ' lever term and DBZ sits in the block depth, and the result is
                            ' divided by 10^7.
                            MyC = MaC * Settings.FyTB.Value * (DBX - MaC * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7

                            ' Comma lists of moments for the beam: index 0 is used at the start
                            ' node and index 10 at the end node. The elements stay strings, so the
                            ' division and comparisons below rely on implicit numeric conversion.
                            Dim Pmx() As String = Split(DisBeams(12, r), ",")
                            Dim Nmx() As String = Split(DisBeams(13, r), ",")

                            ' The division by phi2 happens before these values are compared with
                            ' the capacities below.
                            Pmx(0) /= phi2
                            Nmx(0) /= phi2


                            Dim Mny, Mnx, DistT, DistB, PhiAngulo As Double
                            Mny = 0 : Mnx = 0 : DistT = 0 : DistB = 0

                            ' Set when this end's support entry is too short; the end is then
                            ' marked not applicable.
                            Dim Check As Boolean = False

                            ' Finds the first Av_Beams entry whose row 3 equals DisBeams row 2 and
                            ' whose floor list contains DisBeams row 1 as a substring. The inner
                            ' loop then locates that text's position s in the list.
                            For Z = 0 To UBound(Av_Beams, 2)              'Encontrar Viga

                                If InStr(Av_Beams(4, Z), DisBeams(1, r)) > 0 And Av_Beams(3, Z) = DisBeams(2, r) Then
                                    ModifM = Av_Beams(1, Z)
                                    Dim PisosViga(), Extremos() As String
                                    PisosViga = Split(Av_Beams(4, Z), ",") 'Determinamos los pisos de la viga
                                    Extremos = Split(Av_Beams(6, Z), ",")
                                    For s = 0 To UBound(PisosViga)
                                        If InStr(PisosViga(s), DisBeams(1, r)) > 0 Then 'Si encontramos la columna superior (Nudo Inicial)

                                            If Extremos(0) = "" Then
                                                MsgBox("La viga " + ModifM + " Piso " & Av_Beams(3, Z) & " tiene tramos/apoyos nulos!", MsgBoxStyle.Critical)
                                                Exit Sub
                                            End If

                                            ' L_S sums distances along the beam up to the support
                                            ' at position s: Extremos(0), then one pair per
                                            ' earlier support. For example, "0.2,6,0.3,5,0.2" with
                                            ' s = 1 gives 0.2 + 6 + 0.3 = 6.5.
                                            Dim c2p As Integer = 0
                                            Dim L_S As Double
                                            L_S = CDbl(Extremos(0))
                                            For ts = 1 To UBound(Extremos) Step 2
                                                If c2p = s Then
                                                    Exit For
                                                End If
                                                'a=Left Spacing 
                                                'Vamos, entonces, hasta la columna que nos estaba interesando
                                                'b=Right Spacing
                                                If Extremos(ts) = "" Or Extremos(ts + 1) = "" Then
                                                    MsgBox("La viga " + ModifM + " Piso " & Av_Beams(3, Z) & " tiene tramos/apoyos nulos!", MsgBoxStyle.Critical)
                                                    Exit Sub
                                                End If
                                                L_S = L_S + CDbl(Extremos(ts)) + CDbl(Extremos(ts + 1)) 'Sumamos Vanos (Si ya está mi columna, se salva el bucle
                                                c2p += 1
                                            Next
                                            ' At the beam's last support with a final entry of 0.2
                                            ' or less, the end is flagged and no steel is read.
                                            ' MnX, MnY and both distances then stay at 0.
                                            If DisBeams(1, r) = PisosViga(UBound(PisosViga)) And Extremos(UBound(Extremos)) <= 0.2 Then
                                                Check = True
                                                Exit For
                                            End If
                                            ' Element 1 of the Index_GetSteel result is taken as
                                            ' the top (Superior) and bottom (Inferior) steel at
                                            ' L_S. Both feed the same stress-block formula as MyC.
                                            Dim VecT() As Double = Index_GetSteel(L_S, Z, "Superior")
                                            DistT = VecT(1)
                                            MnX = VecT(1) * Settings.FyTB.Value * (DBX - VecT(1) * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7
                                            VecT = Index_GetSteel(L_S, Z, "Inferior")
                                            DistB = VecT(1)
                                            MnY = VecT(1) * Settings.FyTB.Value * (DBX - VecT(1) * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7

                                            Exit For 'Salimos del ciclo si ya encontramos la columna inferior
                                        End If
                                    Next
                                    ' Stops at the first beam entry that matches, whether or not a
                                    ' floor position was found.
                                    Exit For
                                End If
                            Next
                            If Check = True Then
                                ModifM = ModifM + "(N/A)"
                            End If

                            ' Row 0 gets Av_Beams row 1 when a beam was found, otherwise DisBeams
                            ' row 1. Flagged ends get "(N/A)" appended.
                            CBeam(0, ii) = CBeam(0, ii) + ModifM + ","

                            ' Steel values are stored divided by 100 and rounded to one decimal.
                            ' The grid later shows them scaled by IDUnitsConv(1).
                            CBeam(8, ii) = CBeam(8, ii) + CStr(Math.Round(DistT / 100, 1)) + ","
                            CBeam(9, ii) = CBeam(9, ii) + CStr(Math.Round(DistB / 100, 1)) + ","

                            ' Nmx(0) is raised to at least MyC and MnY, and Pmx(0) is lowered to
                            ' at most −MyC and −MnX, so neither sign falls under the minimum-steel
                            ' moment.
                            If MyC > Nmx(0) Then
                                Nmx(0) = MyC
                            End If
                            If MyC > -Pmx(0) Then
                                Pmx(0) = -MyC
                            End If

                            If MnY > Nmx(0) Then
                                Nmx(0) = MnY
                            End If


                            If MnX > -Pmx(0) Then
                                Pmx(0) = -MnX
                            End If

                            ' When a steel value exceeds 10, the provided-steel moment replaces
                            ' the bound outright, even if it is smaller than MyC.
                            If DistB > 10 Then
                                Nmx(0) = MnY
                            End If

                            If DistT > 10 Then
                                Pmx(0) = -MnX
                            End If

                            ' Flagged ends get a nominal 0.1 in both directions.
                            If Check = True Then
                                Nmx(0) = 0.1
                                Pmx(0) = 0.1
                            End If

                            ' Plan angle of the beam from its two node coordinates, in whole
                            ' degrees from 0 to 90. The tiny term keeps beams parallel to y from
                            ' dividing by zero. For example, Δx = 3 and Δy = 4 give 53.
                            PhiAngulo = Math.Round(Math.Atan(Math.Abs(DisBeams(21, r) - DisBeams(24, r)) / Math.Abs(DisBeams(20, r) - DisBeams(23, r) + 0.00000001)) * 180 / Math.PI, 0)
                            ' Rows 3 and 5 hold the positive moment times the sine and cosine of
                            ' that angle; rows 4 and 6 hold the negative one. The second pass sums
                            ' them by node type.
                            CBeam(3, ii) = CBeam(3, ii) + CStr(Math.Round(Nmx(0) * Math.Sin(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(4, ii) = CBeam(4, ii) + CStr(Math.Round(Pmx(0) * Math.Sin(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(5, ii) = CBeam(5, ii) + CStr(Math.Round(Nmx(0) * Math.Cos(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(6, ii) = CBeam(6, ii) + CStr(Math.Round(Pmx(0) * Math.Cos(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(7, ii) = CBeam(7, ii) + CStr(PhiAngulo) + ","

                            ' Marks the segment as having a framing beam and records that beam's
                            ' row-2 value as its level label.
                            Fd = DisBeams(2, r)

                            ' Skips the end-node tests so a beam matched at its start is not
                            ' counted again at its end.
                            Continue For
jump1:
jump2:
jump3:

                            MyC = 0
                            ' Coordinate case for the end node: failing any of x, y or elevation
                            ' leaves the beam out for this segment.
                            If Not ((DisBeams(23, r) + 0.000001) / (BaseX(kk) + 0.000001) > 1 - Vr And (DisBeams(23, r) + 0.000001) / (BaseX(kk) + 0.000001) < 1 + Vr) Then Continue For
                            If Not ((DisBeams(24, r) + 0.000001) / (BaseY(kk) + 0.000001) > 1 - Vr And (DisBeams(24, r) + 0.000001) / (BaseY(kk) + 0.000001) < 1 + Vr) Then Continue For
                            If Not (((DisBeams(25, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) > 1 - Vr) And ((DisBeams(25, r) + 0.000001) / (ColLev(kk) * 1 + WID(2 * kk + 1) * 1 + WID(2 * kk + 2) * 1 + 0.000001) < 1 + Vr)) Then Continue For

jump4:

                            ' End-node block: follows the start block but is labelled FIN and uses
                            ' index 10 of the moment lists.
                            ModifM = DisBeams(1, r)
                            CBeam(1, ii) = CBeam(1, ii) + CStr(r) + ","
                            CBeam(2, ii) = CBeam(2, ii) + "FIN,"

                            ' Recomputed from the same beam row, since control can arrive here
                            ' directly through jump4 without passing the start block.
                            DBZ = DisBeams(5, r) * 1000 'Guardamos la profundidad (Peralte) de la viga en [mm]
                            DBX = (DisBeams(9, r) * 1000) - (Settings.RecubrimientoVigasTXT.Value + 0.02) * 1000 'Guardamos el ancho de la viga (b_w) en [mm]
                            FC = DisBeams(10, r) 'MPa

                            If 0.25 * FC ^ 0.5 > 1.4 Then
                                MaC = 0.25 * FC ^ 0.5 / Settings.FyTB.Value * DBZ * DBX
                            Else
                                MaC = 1.4 / Settings.FyTB.Value * DBZ * DBX
                            End If

                            MyC = MaC * Settings.FyTB.Value * (DBX - MaC * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7

                            Pmx = Split(DisBeams(12, r), ",")
                            Nmx = Split(DisBeams(13, r), ",")

                            Pmx(10) /= phi2
                            Nmx(10) /= phi2

                            DistT = 0 : DistB = 0

                            Mny = 0 : Mnx = 0

                            Check = False

                            For Z = 0 To UBound(Av_Beams, 2) 'Encontrar Viga

                                If InStr(Av_Beams(4, Z), DisBeams(1, r)) > 0 And Av_Beams(3, Z) = DisBeams(2, r) Then

                                    ModifM = Av_Beams(1, Z)
                                    Dim PisosViga(), Extremos() As String
                                    PisosViga = Split(Av_Beams(4, Z), ",") 'Determinamos los pisos de la viga
                                    Extremos = Split(Av_Beams(6, Z), ",")

                                    For s = 0 To UBound(PisosViga) 'Iteramos todos los pisos de la viga
                                        If InStr(PisosViga(s), DisBeams(1, r)) > 0 Then 'Si encontramos la columna superior (Nudo final)

                                            ' At the end node both of the first two entries must
                                            ' be present, since both start the distance sum.
                                            If Extremos(0) = "" Or Extremos(1) = "" Then
                                                MsgBox("La viga " + ModifM + " Piso " & Av_Beams(3, Z) & " tiene tramos/apoyos nulos!", MsgBoxStyle.Critical)
                                                Exit Sub
                                            End If

                                            Dim c2p As Integer = 0

                                            Dim L_S As Double
                                            ' Here L_S starts with the first two entries, and each
                                            ' loop step adds one more pair. For example,
                                            ' "0.2,6,0.3,5,0.2" with s = 1 gives 0.2 + 6 + 0.3 + 5
                                            ' = 11.5, and s = 0 gives 6.2.
                                            L_S = CDbl(Extremos(0)) + CDbl(Extremos(1)) 'Cogemos el primer tramo
                                            For ts = 2 To UBound(Extremos) Step 2

                                                If c2p = s Then
                                                    Exit For
                                                End If
                                                If Extremos(ts) = "" Or Extremos(ts + 1) = "" Then
                                                    MsgBox("La viga " + ModifM + " Piso " & Av_Beams(3, Z) & " tiene tramos/apoyos nulos!", MsgBoxStyle.Critical)
                                                    Exit Sub
                                                End If

                                                c2p += 1
                                                L_S = L_S + CDbl(Extremos(ts)) + CDbl(Extremos(ts + 1)) 'Sumamos Vanos (Si ya está mi columna, se salva el bucle)
                                            Next

                                            ' Mirror of the start case: at the beam's first
                                            ' support with a leading entry of 0.2 or less, the end
                                            ' is flagged.
                                            If DisBeams(1, r) = PisosViga(0) And Extremos(0) <= 0.2 Then
                                                Check = True
                                                Exit For
                                            End If

                                            Dim VecT() As Double = Index_GetSteel(L_S, Z, "Superior")
                                            DistT = VecT(1)
                                            MnX = VecT(1) * Settings.FyTB.Value * (DBX - VecT(1) * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7


                                            VecT = Index_GetSteel(L_S, Z, "Inferior")
                                            DistB = VecT(1)
                                            MnY = VecT(1) * Settings.FyTB.Value * (DBX - VecT(1) * Settings.FyTB.Value / (1.7 * FC * DBZ)) / 10 ^ 7

                                            Exit For 'Salimos del ciclo si ya encontramos la columna inferior
                                        End If
                                    Next

                                    Exit For
                                End If
                            Next

                            If Check = True Then
                                ModifM = ModifM + "(N/A)"
                            End If

                            CBeam(0, ii) = CBeam(0, ii) + ModifM + ","

                            CBeam(8, ii) = CBeam(8, ii) + CStr(Math.Round(DistT / 100, 1)) + ","
                            CBeam(9, ii) = CBeam(9, ii) + CStr(Math.Round(DistB / 100, 1)) + ","

                            ' Applies the same bounds as the start block, on index 10.
                            If MyC > Nmx(10) Then
                                Nmx(10) = MyC
                            End If
                            If MyC > -Pmx(10) Then
                                Pmx(10) = -MyC
                            End If

                            If MnY > Nmx(10) Then
                                Nmx(10) = MnY
                            End If

                            If MnX > -Pmx(10) Then
                                Pmx(10) = -MnX
                            End If

                            ' As at the start node, a steel value over 10 replaces the bound with
                            ' the provided-steel moment.
                            If DistB > 10 Then
                                Nmx(10) = MnY
                            End If

                            If DistT > 10 Then
                                Pmx(10) = -MnX
                            End If

                            If Check = True Then
                                Nmx(10) = 0.1
                                Pmx(10) = 0.1
                            End If

                            ' Same plan-angle resolution as the start block, stored in rows 3 to
                            ' 7.
                            PhiAngulo = Math.Round(Math.Atan(Math.Abs(DisBeams(21, r) - DisBeams(24, r)) / Math.Abs(DisBeams(20, r) - DisBeams(23, r) + 0.00000001)) * 180 / Math.PI, 0)
                            CBeam(3, ii) = CBeam(3, ii) + CStr(Math.Round(Nmx(10) * Math.Sin(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(4, ii) = CBeam(4, ii) + CStr(Math.Round(Pmx(10) * Math.Sin(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(5, ii) = CBeam(5, ii) + CStr(Math.Round(Nmx(10) * Math.Cos(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(6, ii) = CBeam(6, ii) + CStr(Math.Round(Pmx(10) * Math.Cos(PhiAngulo * Math.PI / 180), 2)) + ","
                            CBeam(7, ii) = CBeam(7, ii) + CStr(PhiAngulo) + ","

                            Fd = DisBeams(2, r)
                            Continue For

                        Next
                        ' Closes this segment's level: the trailing comma of each filled row
                        ' becomes an underscore, so each segment adds at most one
                        ' underscore-terminated group.
                        For fg = 0 To 9
                            If CBeam(fg, ii) <> "" Then
                                CBeam(fg, ii) = CBeam(fg, ii).Remove(CBeam(fg, ii).Length - 1)
                                CBeam(fg, ii) = CBeam(fg, ii) + "_"
                            End If
                        Next

                        'A continuación, definimos el OFFSET (Valor desde donde empiezan los niveles de la columna ii)

                        If Fd = "" Then

                            'Verificamos si el elemento inicial es un núcleo:
                            If kk < UBound(Pisos) Then
                                ' No beam found: the row is labelled with the next level, or with
                                ' this level for the last segment.
                                Fd = Pisos(kk + 1)
                            ElseIf kk = UBound(Pisos) Then
                                Fd = Pisos(kk)
                            Else
                                Fd = Pisos(kk)
                            End If

                            ' Cells 2 to 21 become "N/A", so the second pass applies no beam
                            ' moments and the ratio pass skips the row.
                            For fg = 2 To 21
                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(fg).Value = "N/A"
                            Next

                            ' Listed for the user as a segment without a framing beam.
                            BC_TABLE.No_BC.Items.Add(Av_Vertical(3, ii) & " Nivel " & Fd)

                            CBeam(0, ii) = CBeam(0, ii) + "N/A_"
                            ' This placeholder group keeps level positions aligned: 999 fills the
                            ' index row and zeros fill the moment rows.
                            CBeam(1, ii) = CBeam(1, ii) + CStr(999) + "_"
                            CBeam(2, ii) = CBeam(2, ii) + "N/A_"

                            CBeam(3, ii) = CBeam(3, ii) + CStr(0) + "_"
                            CBeam(4, ii) = CBeam(4, ii) + CStr(0) + "_"
                            CBeam(5, ii) = CBeam(5, ii) + CStr(0) + "_"
                            CBeam(6, ii) = CBeam(6, ii) + CStr(0) + "_"
                            CBeam(7, ii) = CBeam(7, ii) + CStr(0) + "_"
                            CBeam(8, ii) = CBeam(8, ii) + CStr(0) + "_"
                            CBeam(9, ii) = CBeam(9, ii) + CStr(0) + "_"

                        Else

                            ' Reads the current level's group. The text ends with "_", so the last
                            ' Split element is empty and the group sits at UBound − 1.
                            Dim BXTST() As String
                            BXTST = Split(CBeam(0, ii), "_")
                            If UBound(BXTST) > 0 Then
                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(2).Value = BXTST(UBound(BXTST) - 1) 'Guardamos el Número de la viga here
                            End If

                            ' Cell 5 shows the plan angles stored for this level.
                            BXTST = Split(CBeam(7, ii), "_")
                            If UBound(BXTST) > 0 Then
                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(5).Value = BXTST(UBound(BXTST) - 1)
                            End If

                            'Inicio caso de viga curva
                            BXTST = Split(CBeam(8, ii), "_")
                            ' Each numeric value of the group is scaled by IDUnitsConv(1) and
                            ' rejoined with commas. If none is numeric, the cell receives Nothing.
                            If UBound(BXTST) > 0 Then
                                Dim SettingTS As String = Nothing
                                Dim SettingAUX() As String = Split(BXTST(UBound(BXTST) - 1), ",")
                                For ko = 0 To UBound(SettingAUX)
                                    If IsNumeric(SettingAUX(ko)) Then
                                        SettingTS += CStr(CDbl(SettingAUX(ko)) * IDUnitsConv(1)) + ","
                                    End If
                                Next
                                If SettingTS <> Nothing Then
                                    SettingTS = SettingTS.Remove(SettingTS.Length - 1)
                                End If


                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(3).Value = SettingTS
                            Else
                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(3).Value = "N/A"
                            End If

                            BXTST = Split(CBeam(9, ii), "_")
                            If UBound(BXTST) > 0 Then
                                Dim SettingTS As String = Nothing
                                Dim SettingAUX() As String = Split(BXTST(UBound(BXTST) - 1), ",")
                                For ko = 0 To UBound(SettingAUX)
                                    If IsNumeric(SettingAUX(ko)) Then
                                        SettingTS += CStr(CDbl(SettingAUX(ko)) * IDUnitsConv(1)) + ","
                                    End If
                                Next
                                If SettingTS <> Nothing Then
                                    SettingTS = SettingTS.Remove(SettingTS.Length - 1)
                                End If


                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(4).Value = SettingTS
                            Else
                                BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(4).Value = "N/A"
                            End If

                            'Fin caso de viga curva


                        End If

                        ' Column name and level label go into cells 0 and 1 for every kept
                        ' segment.
                        BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(0).Value = Av_Vertical(3, ii) 'Columna
                        BC_TABLE.ResultsDGTop.Rows(BC_TABLE.ResultsDGTop.RowCount - 1).Cells(1).Value = Fd 'Nivel desde el OFFSET

                    Next
                    CBeam(10, ii) = Av_Vertical(3, ii) 'Nombre de la columna

                    ' A column with no end types at all gets one "0_" per level gap (UBound(Pisos)
                    ' groups) in rows 0 to 6.
                    If CBeam(2, ii) = "" Then
                        For iim = 0 To UBound(Pisos, 1) - 1 'Dejamos espacios vacíos que representarán qué niveles de viga no tienen información.
                            For le = 0 To 6
                                CBeam(le, ii) = CBeam(le, ii) + "0_"
                            Next
                        Next

                    End If

                    ' Strips the final "_" from rows 0 to 7. An empty row is reported on the
                    ' console together with the row-0 text.
                    For fg = 0 To 7
                        If CBeam(fg, ii) = "" Then
                            FormularioPpal.Consola.AppendText("Información de nudo incorrecta. Revise elemento " + CBeam(0, ii) + ControlChars.NewLine)
                        End If
                        If CBeam(fg, ii) <> "" Then
                            CBeam(fg, ii) = CBeam(fg, ii).Remove(CBeam(fg, ii).Length - 1)
                        End If
                    Next

                End If

            Next

            Dim VBDistT As String = Nothing
            Dim VBDistB As String = Nothing

            ' j is the grid row cursor shared by all columns. Rows were added in the same column
            ' and segment order, so each level group read below lines up with row j.
            Dim j As Int64 = 0

            ' Second pass over the same selected columns.
            For k = 0 To UBound(CBeam, 2)

                If BBeam.Contains(Av_Vertical(3, k)) Then

                    ' Columns with no end-type data add nothing and do not move j.
                    If CBeam(2, k) = "" Then
                        Continue For
                    End If

                    ' Rows 2 to 6 of CBeam are split back into level groups, and each group is
                    ' split again by commas below.
                    Dim TTEMP() As String = Split(CBeam(2, k), "_") 'Tipo de nudo
                    Dim TBeam() As String = Split(CBeam(3, k), "_") 'M1 - Der
                    Dim MBPPS() As String = Split(CBeam(4, k), "_") 'M3 - Izq
                    Dim MLPS() As String = Split(CBeam(5, k), "_") 'M2 - Izq
                    Dim ULPS() As String = Split(CBeam(6, k), "_") 'M4 - Der
                    Dim VDTEMP() As String = Split(Av_Vertical(25, k), ",")
                    ' Av_Vertical row 40 holds per-level load-case values: levels are split by "_"
                    ' and cases by commas.
                    Dim Dstats() As String = Split(Av_Vertical(40, k), "_")
                    ' Advances j past rows whose beam cell is empty. Running off the grid jumps
                    ' straight to showing the dialog and skips the ratio pass.
                    Do

                        If j + 1 > BC_TABLE.ResultsDGTop.RowCount Then
                            GoTo jump5
                        ElseIf BC_TABLE.ResultsDGTop.Rows(j).Cells(2).Value = "" Then
                            j += 1
                        Else
                            Exit Do
                        End If
                    Loop
                    VBDistT = Nothing
                    VBDistB = Nothing
                    ' One iteration per level group; each consumes one grid row.
                    For r = 0 To UBound(TBeam, 1)
                        If j + 1 > BC_TABLE.ResultsDGTop.RowCount Then
                            Exit For
                        End If

                        ' If there are more level groups than load data, the call aborts with a
                        ' message.
                        If r > UBound(Dstats, 1) Then
                            MsgBox("Error al determinar las cargas de diseño de la columna " & Av_Vertical(3, k) & " esto puede ocurrir porque en el modelo existe un tramo de columna seccionado entre dos niveles", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        ' Position q matches across these five lists because each beam end was
                        ' appended to all of them together.
                        Dim TBT() As String = Split(TTEMP(r), ",")
                        Dim MBTemp() As String = Split(TBeam(r), ",")
                        Dim PBTemp() As String = Split(MBPPS(r), ",")
                        Dim LBTemp() As String = Split(MLPS(r), ",")
                        Dim UBTemp() As String = Split(ULPS(r), ",")
                        ' With a level requested, r is reset to that level's position in column
                        ' k's list, and every lookup below uses it.
                        If Nivel <> "" Then 'Si definimos que el análisis se hace en toda la columna, ignoramos que hay más de un tramo
                            Pisos = Split(Av_Vertical(4, k), ",") 'Niveles de la columna k
                            For hh = 0 To UBound(Pisos)
                                If Pisos(hh) = Nivel Then
                                    r = hh
                                    Exit For
                                End If
                            Next

                        End If

                        ' Azimuth of the segment, used to rotate the summed beam moments.
                        Dim Azimut As Double = VDTEMP(r)

                        'Haremos una iteración de los +-2 niveles. Ej: Sea k el nivel actual de la columna: buscaremos en los niveles k-1, k, k+1, k+2
                        For offk = 0 To 1
                            ' These sentinels are written unchanged if no load case qualifies.
                            Dim MnEx As Double = 99999999.0
                            Dim MpEx As Double = -99999999.0

                            ' offk 0 fills cells 10 and 11 from this level, and offk 1 fills cells
                            ' 12 and 13 from the next level. Beyond the last level, both cells
                            ' become "N/A".
                            If r + offk > UBound(Dstats) Then
                                BC_TABLE.ResultsDGTop.Rows(j).Cells(10 + 2 * offk).Value = "N/A"
                                BC_TABLE.ResultsDGTop.Rows(j).Cells(11 + 2 * offk).Value = "N/A"
                                Exit For
                            End If

                            Dim dSVEC() As String = Split(Dstats(r + offk), ",")

                            For zf = 0 To UBound(EQ_Select.NonSeismicCases_Col, 1)
                                ' A case counts when its NonSeismicCases_Col flag is 0 and its
                                ' index differs from the values stored at positions 1 to 4 of that
                                ' same array. The string elements are compared with Double through
                                ' implicit conversion.
                                If dSVEC(zf) < MnEx And EQ_Select.NonSeismicCases_Col(zf) = 0 And EQ_Select.NonSeismicCases_Col(1) <> zf And EQ_Select.NonSeismicCases_Col(2) <> zf And EQ_Select.NonSeismicCases_Col(3) <> zf And EQ_Select.NonSeismicCases_Col(4) <> zf Then
                                    MnEx = CDbl(dSVEC(zf))
                                End If
                                If dSVEC(zf) > MpEx And EQ_Select.NonSeismicCases_Col(zf) = 0 And EQ_Select.NonSeismicCases_Col(1) <> zf And EQ_Select.NonSeismicCases_Col(2) <> zf And EQ_Select.NonSeismicCases_Col(3) <> zf And EQ_Select.NonSeismicCases_Col(4) <> zf Then
                                    MpEx = CDbl(dSVEC(zf))
                                End If
                            Next

                            ' The maximum goes first and the minimum second, both scaled by
                            ' IDUnitsConv(3).
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(10 + 2 * offk).Value = Math.Round(MpEx, 2) * IDUnitsConv(3)
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(11 + 2 * offk).Value = Math.Round(MnEx, 2) * IDUnitsConv(3)

                        Next

                        Dim ML As Double = 0
                        Dim MR As Double = 0
                        Dim MLT As Double = 0
                        Dim MLB As Double = 0
                        Dim MRT As Double = 0
                        Dim MRB As Double = 0
                        Dim MLPTemp As Double = 0
                        Dim MRPTemp As Double = 0

                        ' Rows marked "N/A" in cell 3 only declare local zeros, so their cells 6
                        ' to 9, 14 and 15 keep their earlier values.
                        If BC_TABLE.ResultsDGTop.Rows(j).Cells(3).Value = "N/A" Then
                            Dim MnPZ As Double = 0
                            Dim MpPZ As Double = 0
                            Dim MnEx As Double = 0
                            Dim MpEx As Double = 0
                            Dim MnPY As Double = 0
                            Dim MpPY As Double = 0
                            Dim MnPZL As Double = 0
                            Dim MnPZR As Double = 0
                            Dim MpPZL As Double = 0
                            Dim MpPZR As Double = 0
                            Dim MnPX As Double = 0
                            Dim MpPX As Double = 0
                        Else
                            ' Sums the resolved moments by node type. For INI ends, rows 3, 5, 4
                            ' and 6 go to MLT, MLB, MRT and MRB; for FIN ends, they go to ML, MR,
                            ' MLPTemp and MRPTemp.
                            For q = 0 To UBound(TBT)
                                If TBT(q) = "INI" Then
                                    MLT += CDbl(MBTemp(q))
                                    MLB += CDbl(LBTemp(q))
                                    MRT += CDbl(PBTemp(q))
                                    MRB += CDbl(UBTemp(q))

                                ElseIf TBT(q) = "FIN" Then
                                    ML += CDbl(MBTemp(q))
                                    MR += CDbl(LBTemp(q))
                                    MLPTemp += CDbl(PBTemp(q))
                                    MRPTemp += CDbl(UBTemp(q))
                                End If
                            Next


                            ' Each side combines the FIN component of one sign with the magnitude
                            ' of the INI component of the other. The Mp values carry a minus sign.
                            Dim MnPZL As Double = System.Math.Round(ML + System.Math.Abs(MRT), 2)
                            Dim MpPZL As Double = -System.Math.Round(MLT + System.Math.Abs(MLPTemp), 2)
                            Dim MnPZR As Double = System.Math.Round(MR + System.Math.Abs(MRB), 2)
                            Dim MpPZR As Double = -System.Math.Round(MLB + System.Math.Abs(MRPTemp), 2)

                            'Almacenamos las capacidades a flexión de vigas ya multiplicadas por factor de unidades: 
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(6).Value = Math.Round((ML + Math.Abs(MRT)) * IDUnitsConv(4), 2) 'Viga derecha, M2
                            ' Grid values are the same combinations scaled by IDUnitsConv(4):
                            ' cells 6 and 7 take the sine sums and cells 8 and 9 the cosine sums.
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(7).Value = Math.Round((MLT + Math.Abs(MLPTemp)) * IDUnitsConv(4), 2) 'Viga izquierda, M1
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(9).Value = Math.Round((MR + Math.Abs(MRB)) * IDUnitsConv(4), 2) 'Viga derecha, M4
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(8).Value = Math.Round((MLB + Math.Abs(MRPTemp)) * IDUnitsConv(4), 2) 'Viga izquierda, M3

                            ' Rotates the combined pairs by the column azimuth. For example, MnPZL
                            ' = 10, MnPZR = 4 and azimuth 30 give MnPY = 8.66 + 2 = 10.66 and MpPY
                            ' = 3.46 − 5 = −1.54.
                            Dim MnPY As Double = MnPZL * Math.Cos(Azimut * Math.PI / 180) + MnPZR * Math.Sin(Azimut * Math.PI / 180)
                            Dim MpPY As Double = MnPZR * Math.Cos(Azimut * Math.PI / 180) - MnPZL * Math.Sin(Azimut * Math.PI / 180)
                            Dim MnPX As Double = MpPZL * Math.Cos(Azimut * Math.PI / 180) + MpPZR * Math.Sin(Azimut * Math.PI / 180)
                            Dim MpPX As Double = MpPZR * Math.Cos(Azimut * Math.PI / 180) - MpPZL * Math.Sin(Azimut * Math.PI / 180)

                            ' For each sign, the larger magnitude of the two rotated directions is
                            ' kept.
                            Dim MnEx, MpEx As Double

                            'Nos quedamos con los momentos crítcos en ambos sentidos
                            If Math.Abs(MnPY) > Math.Abs(MnPX) Then
                                MnEx = Math.Abs(MnPY)
                            Else
                                MnEx = Math.Abs(MnPX)
                            End If
                            If Math.Abs(MpPY) > Math.Abs(MpPX) Then
                                MpEx = Math.Abs(MpPY)
                            Else
                                MpEx = Math.Abs(MpPX)
                            End If
                            ' Cells 14 and 15 become the denominators of the ratios computed in
                            ' the third pass.
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(14).Value = MnEx * IDUnitsConv(4)
                            BC_TABLE.ResultsDGTop.Rows(j).Cells(15).Value = MpEx * IDUnitsConv(4)

                        End If

                        ' Moves to the next grid row for the next level group.
                        j += 1
                    Next
                End If
            Next
            ' Title for the demand-only view; it is replaced below when the ratio pass runs.
            BC_TABLE.Text = "Solicitaciones Columna fuerte - Viga débil"

            If CVCheck Then

                ' CF_Check stays true while GetCFResults runs and is cleared afterwards on both
                ' success and failure.
                CF_Check = True
                BC_TABLE.Text = "Relaciones Columna fuerte - Viga débil"
                Dim d As Int64 = 0
                Dim MRelation(1) As String
                ' Each dropdown entry named in Actuales is selected in turn; the geometry grid
                ' read below is the one present after that selection.
                For c = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                    If BBeam.Contains(FormularioPpal.RibbonColActual.DropDownItems(c).Text) Then
                        FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(c)
                        ' When the column at ColumnIndex has a value in Av_Vertical row 1, it is
                        ' processed only if CFVD_Muros is checked.
                        If Av_Vertical(1, ColumnIndex) <> "" Then
                            If Not Settings.CFVD_Muros.Checked Then
                                Continue For
                            End If
                        End If

                        Try
                            Dim in2 As Integer
                            ' Walks the geometry grid from the bottom in steps of two rows, while
                            ' d counts rows of ResultsDGTop.
                            For in2 = FormularioPpal.ColGeomDG.RowCount - 2 To 1 Step -2

                                ' DC_Check stays true during GetCFResults and is cleared when the
                                ' column finishes.
                                DC_Check = True
                                ' With a level requested, only the row after the current cell is
                                ' used. The loop then exits after one pass and leaves d unchanged.
                                If Nivel <> "" Then
                                    in2 = FormularioPpal.ColGeomDG.CurrentCell.RowIndex + 1
                                Else
                                    FormularioPpal.ColGeomDG.CurrentCell = FormularioPpal.ColGeomDG.Rows(in2).Cells(0)
                                End If
                                ' Cells 10 and 11 are divided back by IDUnitsConv(3) before the
                                ' call. The call also receives target cells 16 and 18, which the
                                ' ratio pass later reads.
                                MRelation(0) = BC_TABLE.ResultsDGTop.Rows(d).Cells(10).Value / IDUnitsConv(3)
                                MRelation(1) = BC_TABLE.ResultsDGTop.Rows(d).Cells(11).Value / IDUnitsConv(3)
                                If MRelation(0) = "N/A" Then
                                    MRelation(0) = 0
                                End If
                                If MRelation(1) = "N/A" Then
                                    MRelation(0) = 0
                                End If

                                GetCFResults(MRelation, d, in2, 1, 16, 18)
                                ' When a geometry row two above exists, the next level's pair from
                                ' cells 12 and 13 goes to that row, with target cells 17 and 19.
                                If in2 - 2 >= 1 Then
                                    MRelation(0) = BC_TABLE.ResultsDGTop.Rows(d).Cells(12).Value / IDUnitsConv(3)
                                    MRelation(1) = BC_TABLE.ResultsDGTop.Rows(d).Cells(13).Value / IDUnitsConv(3)
                                    If MRelation(0) = "N/A" Then
                                        MRelation(0) = 0
                                    End If
                                    If MRelation(1) = "N/A" Then
                                        MRelation(0) = 0
                                    End If
                                    GetCFResults(MRelation, d, in2 - 2, 0, 17, 19)
                                End If

                                d += 1
                                If Nivel <> "" Then
                                    d -= 1
                                End If

                                If Nivel <> "" Then
                                    Exit For
                                End If
                            Next

                            'En mitad de la iteración, hemos iterado todos los inalys y rellenado la tabla Check!

                            For qy = 0 To BC_TABLE.ResultsDGTop.RowCount - 1
                                ' Colours are reset first so rows from an earlier evaluation do
                                ' not stay red.
                                BC_TABLE.ResultsDGTop.Rows(qy).Cells(20).Style.ForeColor = Color.Black
                                BC_TABLE.ResultsDGTop.Rows(qy).Cells(21).Style.ForeColor = Color.Black

                                If CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(16).Value) <> "N/A" And CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(17).Value) <> "N/A" And
                                    CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(18).Value) <> "N/A" And CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(19).Value) <> "N/A" And
                                    CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(14).Value) <> "N/A" And CStr(BC_TABLE.ResultsDGTop.Rows(qy).Cells(15).Value) <> "N/A" Then 'Evita procesar filas nulas
                                    'Existe momento de plastificación?
                                    BC_TABLE.ResultsDGTop.Rows(qy).Cells(20).Value = Math.Round((BC_TABLE.ResultsDGTop.Rows(qy).Cells(16).Value + BC_TABLE.ResultsDGTop.Rows(qy).Cells(17).Value) / BC_TABLE.ResultsDGTop.Rows(qy).Cells(14).Value, 2)
                                    ' Each ratio sums two cells and divides by a beam-moment cell:
                                    ' cell 20 = (16 + 17) / 14 and cell 21 = (18 + 19) / 15,
                                    ' rounded to two decimals. For example, 30 and 25 over 40 give
                                    ' 1.38, while over 50 they give 1.1.
                                    BC_TABLE.ResultsDGTop.Rows(qy).Cells(21).Value = Math.Round((BC_TABLE.ResultsDGTop.Rows(qy).Cells(18).Value + BC_TABLE.ResultsDGTop.Rows(qy).Cells(19).Value) / BC_TABLE.ResultsDGTop.Rows(qy).Cells(15).Value, 2)

                                    ' Below 1.2 the value turns red and the column and level are
                                    ' listed. A row failing in both directions is listed twice.
                                    If BC_TABLE.ResultsDGTop.Rows(qy).Cells(20).Value < 1.2 Then
                                        BC_TABLE.ResultsDGTop.Rows(qy).Cells(20).Style.ForeColor = Color.Red
                                        BC_TABLE.No_BC2.Items.Add(BC_TABLE.ResultsDGTop.Rows(qy).Cells(0).Value & " Nivel " & BC_TABLE.ResultsDGTop.Rows(qy).Cells(1).Value)
                                    End If
                                    If BC_TABLE.ResultsDGTop.Rows(qy).Cells(21).Value < 1.2 Then
                                        BC_TABLE.ResultsDGTop.Rows(qy).Cells(21).Style.ForeColor = Color.Red
                                        BC_TABLE.No_BC2.Items.Add(BC_TABLE.ResultsDGTop.Rows(qy).Cells(0).Value & " Nivel " & BC_TABLE.ResultsDGTop.Rows(qy).Cells(1).Value)
                                    End If
                                End If
                            Next

                            ' The flags are cleared and I_DIAG is closed after each processed
                            ' column.
                            DC_Check = False
                            CF_Check = False
                            I_DIAG.Close()
                        Catch ex As Exception
                            ' A failure inside one column resets the flags, reports the column at
                            ' ColumnIndex, and continues with the next dropdown entry.
                            DC_Check = False
                            CF_Check = False
                            I_DIAG.Close()
                            MsgBox("No fue posible continuar en el elemento " & Av_Vertical(3, ColumnIndex), MsgBoxStyle.Critical)
                        End Try

                    End If
                Next

            End If

' Reached either normally or from the row scan when j runs past the grid.
jump5:
            ' The dialog is modal, so CF_Check is cleared only after it closes.
            BC_TABLE.ShowDialog()

            CF_Check = False

        Catch ex As Exception
            ' Any error not caught in the ratio pass lands here, and the dialog is then not shown.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación Columna Fuerte-Viga Débil " + ex.Message + ControlChars.NewLine)
        End Try

    End Sub

End Module
