' Paints the design panel for one selected column or wall in elevation. The drawing runs in a
' fixed order: support bands from the geometry grid, vertical typology lines, a pass that compares
' every pair of placed bars to find splices and short companion bars, then the bars themselves,
' then stirrup blocks. The support paths must be built before the bars, because their bottom edge
' fixes ColDrawHeight. The overlap pass must run before the drawing pass, because it fills
' HorOffset and VerOffset. Paths for supports, bars, stirrups and handles are rebuilt on every
' paint and kept in form-level fields. The selected bar or stirrup also loads its values into the
' editor controls. A second protected block runs the consistency checks and draws warning badges
' per storey.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Eyeshot_control
Imports System.Threading.Thread
Imports DraftingDemo
Imports draraTro.FunctionsDoc
Imports Eyeshot_menu
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Autodesk
Imports devDept.CustomControls
Imports ClosedXML.Excel
Imports System.Management
Imports devDept.Eyeshot.Translators
Imports devDept.CustomControls.Collections
Imports objetos_menu_2
Imports devDept.Geometry
Imports Newtonsoft.Json
Imports draraTro.exaFYCA_modules
Imports draraTro.Pruebas_de_hilo
Imports devDept.Graphics
Imports devDept.Xhatch
Imports System.Device.Location
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Painting stops early while the side panel is animating, when no column is named in the
    ''' ribbon box, or when the geometry grid has no rows, so every later step may assume at least
    ''' one support row.
    ''' </summary>
    Private Sub DisenoColumnas_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles DisenoColumnaPanel.Paint
        If LateralPanelAnimation = True Then Exit Sub
        If RibbonColActual.TextBoxText = "" Then
            Exit Sub
        End If
        If ColGeomDG.RowCount = 0 Then
            Exit Sub
        End If
        Try

            ' An empty Av_Vertical(1) entry selects the ordinary column layout, in which
            ' typologies are numbered 1 to MaxNumTipCol. A non-empty entry selects the wall layout
            ' driven by TipologiasMuro. The ordinary layout needs at least two typologies: zero
            ' shows a message box and one writes to the console, and both stop painting.
            If Av_Vertical(1, ColumnIndex) = "" Then
                If MaxNumTipCol = 0 Then

                    MsgBox("Error al determinar la cantidad de tipologías, verifique las secciones o seleccione nuevamente la columna", MsgBoxStyle.Exclamation)
                    Exit Sub
                ElseIf MaxNumTipCol = 1 Then
                    Consola.AppendText("Se necesitan al menos dos tipologías, verifique la sección" & vbCrLf)
                    Exit Sub
                End If
            Else
                If TipologiasMuro.Count < 2 Then

                End If
            End If

            ' The column length must be known before the scale is set, because EscalaColumnas
            ' divides the panel height by it.
            ColumnLength = ColLenght()
            GetColCoordinates(ColumnIndex)

            ' The per-bar arrays hold one slot for each placed-bar row. The support path array
            ' holds one slot per even geometry row: with 5 rows the bound is (5+1)/2-1 = 2, giving
            ' three paths for rows 0, 2 and 4.
            ReDim VOffsetTracker(ColRefuerzoColocadoDG.RowCount - 1)
            ReDim BarrasEmpalmaCon(ColRefuerzoColocadoDG.RowCount - 1, 3)
            ReDim ApoyosDisenoColGP(((ColGeomDG.RowCount + 1) / 2) - 1)

            'geometria del dibujo del apoyo;
            Dim Lapiz As New Pen(Brushes.Black, 2)
            Dim Lapiz_Vigas As New Pen(Brushes.Navy, 2)
            Dim Lapiz_Losas As New Pen(Brushes.LightSeaGreen, 2)
            Dim Lapiz_BarrasVer As New Pen(Brushes.DarkGray, 5)
            Dim Lapiz_BarrasHor As New Pen(Brushes.Red, 2)
            Dim Lapiz_GanchoCol As New Pen(Brushes.DeepPink)
            Dim lapizNormal As New Pen(Brushes.Black, 1)

            ' HorOffset is a sideways shift in pixels for each bar. VerOffset is the splice length
            ' of each bar in length units, and zero means no splice label.
            Dim HorOffset() As Single
            ReDim HorOffset(ColRefuerzoColocadoDG.RowCount - 1)
            Dim VerOffset() As Double
            ReDim VerOffset(ColRefuerzoColocadoDG.RowCount - 1)
            Dim NumberFont As New Font("Microsoft Sans Serif", 7)
            Dim SiguienteXmonta As Double = 0
            ' VectorXCol is indexed by typology number from 0 to MaxNumTipCol, and holds the x
            ' pixel of that typology's line. In the ordinary layout index 0 is never written.
            Dim VectorXCol(MaxNumTipCol)
            'calcula las coordenadas de separación según el número de tipologías

            Dim XUltimaIzquierda As Single
            Dim Rect_contWidth As Single = 0
            ' The shift, in pixels, given to a short bar that lies beside a longer one, so that
            ' both stay visible.
            Dim dSeparacion As Integer = 6

            Dim datos_muro_no_cero() As String

            ' Comma-separated values from Av_Vertical(6). They are read by storey when the wall
            ' supplement labels are built.
            datos_muro_no_cero = Split(Av_Vertical(6, ColumnIndex), ",")


            'calcula separación de los rectangulos
            Dim dSeparacionPanel As Single
            ' With more than two typologies, half the panel width is shared out; with two or
            ' fewer, 40 percent. For example, width 400 with two typologies gives 80 px, so the
            ' lines fall at 80 and 320.
            If MaxNumTipCol > 2 Then

                dSeparacionPanel = (DisenoColumnaPanel.Width * 0.5) / MaxNumTipCol

            Else
                dSeparacionPanel = (DisenoColumnaPanel.Width * 0.4) / MaxNumTipCol
            End If

            'desactiva los menú contextuales de refuerzo longitudinal
            DrawingRebar = True
            ' Bar menus start disabled and are enabled again only when the current bar row is
            ' drawn. If no row is current, they stay off.
            MostrarEnCuadroRefuerzoColToolStrip.Enabled = False
            DuplicarRefColToolStrip.Enabled = False
            CentrarRefColToolStrip.Enabled = False
            EliminarRefColToolStrip.Enabled = False
            Gancho90InfToolStripMenuItem.Enabled = False
            Gancho90SupToolStripMenuItem.Enabled = False
            AnclarAbajoToolStrip.Enabled = False
            AnclarArribaToolStrip.Enabled = False

            ' Splice readouts are cleared so that only values found by the overlap pass below are
            ' shown.
            LeftDataColTB.Text = Nothing
            RightDataColTB.Text = Nothing
            LeftSplice = 0
            RightSplice = 0

            ' Pixels per length unit, with a 30 px margin at top and bottom. A 460 px panel and a
            ' column length of 10 give (460-60)/10 = 40 px per unit.
            ColumnsModule.EscalaColumnas = (EsquemaColumnasPanel.Height - 30 - 30) / ColumnLength
            Dim AlturaAcumulada As Double = 0
            Dim Apoyoindex As Integer = 0

            'dibuja los apoyos de la columna
            Dim RectApoyo As Rectangle
            ' Even geometry rows are drawn as full-width bands, top row first. The odd row after
            ' each one only adds its height to the running offset. All heights are divided by
            ' IDUnitsConv(0) to convert them into length units.
            For fila As Integer = 0 To ColGeomDG.RowCount - 1 Step 2
                ApoyosDisenoColGP(Apoyoindex) = New Drawing2D.GraphicsPath
                If fila = 0 Then
                    RectApoyo.Y = 30
                Else
                    RectApoyo.Y = AlturaAcumulada * EscalaColumnas + 30
                End If
                RectApoyo.X = 0
                RectApoyo.Width = DisenoColumnaPanel.Width
                RectApoyo.Height = ColGeomDG.Rows(fila).Cells(1).Value / IDUnitsConv(0) * EscalaColumnas
                ' The last band is drawn 0.2 units taller. That extra is removed again when
                ' ColDrawHeight is derived below.
                If fila = ColGeomDG.RowCount - 1 Then
                    RectApoyo.Height = (ColGeomDG.Rows(fila).Cells(1).Value / IDUnitsConv(0) + 0.2) * EscalaColumnas
                Else
                    RectApoyo.Height = ColGeomDG.Rows(fila).Cells(1).Value / IDUnitsConv(0) * EscalaColumnas
                End If
                ApoyosDisenoColGP(Apoyoindex).AddRectangle(RectApoyo)
                e.Graphics.DrawPath(Pens.Black, ApoyosDisenoColGP(Apoyoindex))
                If Not fila = ColGeomDG.RowCount - 1 Then
                    AlturaAcumulada = CDbl(ColGeomDG.Rows(fila).Cells(1).Value / IDUnitsConv(0)) + CDbl(ColGeomDG.Rows(fila + 1).Cells(1).Value / IDUnitsConv(0)) + AlturaAcumulada
                End If
                ' A band of zero height still gets a full-width line, so its level is marked.
                If ColGeomDG.Rows(fila).Cells(1).Value = 0 Then
                    e.Graphics.DrawLine(Pens.Black, RectApoyo.X, RectApoyo.Y, RectApoyo.X + RectApoyo.Width, RectApoyo.Y)
                End If
                ' The last mouse position is hit-tested against each band. A hit moves the
                ' geometry grid's current cell to that band's row (Apoyoindex*2) and keeps the
                ' current column.
                If ApoyosDisenoColGP(Apoyoindex).IsVisible(MouseXVigas, MouseYVigas) Then
                    ColGeomDG.CurrentCell = ColGeomDG.Rows(Apoyoindex * 2).Cells(ColGeomDG.CurrentCell.ColumnIndex)
                End If
                Apoyoindex += 1
            Next
            ' Point 2 of a rectangle path is its bottom-right corner. Removing the 30 px margin
            ' and the 0.2-unit extra leaves the pixel depth from the top margin down to the base,
            ' which later code treats as ordinate zero.
            ColDrawHeight = ApoyosDisenoColGP(Apoyoindex - 1).PathPoints(2).Y - 30 - 0.2 * EscalaColumnas


            Dim XPrimeraDerecha As Single
            Dim PrimeraTipDerecha As Integer
            Dim ContadorTip As Integer = 1
            'TIPOLOGÍAS NORMALES
            If Av_Vertical(1, ColumnIndex) = "" Then
                'MOSTRAR TIPOLOGIAS
                For tip = 0 To CInt(MaxNumTipCol / 2 + 0.1) - 1

                    ' The left side gets CInt(n/2+0.1) lines. The 0.1 stops half values from
                    ' rounding to even, so 3 gives 2 lines, 5 gives 3, and 4 gives 2.
                    e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, dSeparacionPanel + tip * dSeparacionPanel, 30,
                                        dSeparacionPanel + tip * dSeparacionPanel, CSng(30 + (ColumnLength * EscalaColumnas)))

                    e.Graphics.DrawString("T" & ContadorTip, NumberFont, System.Drawing.Brushes.Black,
                                          dSeparacionPanel + tip * dSeparacionPanel - 5, 18)
                    VectorXCol(ContadorTip) = dSeparacionPanel + tip * dSeparacionPanel
                    ContadorTip += 1

                Next

                ' XUltimaIzquierda is the last left-hand line and PrimeraTipDerecha the number of the first
                ' right-hand typology. Together with XPrimeraDerecha they bound the central gap used for the
                ' stirrup width.
                XUltimaIzquierda = VectorXCol(ContadorTip - 1)
                PrimeraTipDerecha = ContadorTip

                ' With an even count, the left positions are mirrored from the right edge, and
                ' numbering continues left to right. For n = 4, width 400 and spacing 50: T1 at
                ' 50, T2 at 100, T3 at 300, T4 at 350.
                If MaxNumTipCol Mod 2 = 0 Then
                    For tip = CInt(MaxNumTipCol / 2) - 1 To 0 Step -1
                        e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel),
                                            30, DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel), CSng(30 + (ColumnLength * EscalaColumnas)))
                        e.Graphics.DrawString("T" & ContadorTip, NumberFont, System.Drawing.Brushes.Black,
                                              DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel) - 5, 18)
                        VectorXCol(ContadorTip) = DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel)
                        ContadorTip += 1
                    Next

                Else
                    ' Odd count: floor(n/2) lines on the right, starting one step further from the
                    ' right edge than on the left. Numbering continues from PrimeraTipDerecha.
                    ' Example: width 400, n = 5, spacing 40 gives lines at 40, 80, 120, 280 and
                    ' 320.
                    ContadorTip = 0
                    For tip = MaxNumTipCol - CInt(MaxNumTipCol / 2 + 0.1) To 1 Step -1
                        e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel),
                                            30, DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel), CSng(30 + (ColumnLength * EscalaColumnas)))
                        e.Graphics.DrawString("T" & ContadorTip + PrimeraTipDerecha, NumberFont, System.Drawing.Brushes.Black,
                                              DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel) - 5, 18)

                        VectorXCol(ContadorTip + PrimeraTipDerecha) = DisenoColumnaPanel.Width - (dSeparacionPanel + tip * dSeparacionPanel)
                        ContadorTip = ContadorTip + 1
                    Next
                End If
                ' The x of the first right-hand typology, which closes the central gap on its
                ' right side.
                XPrimeraDerecha = VectorXCol(PrimeraTipDerecha)
            Else

                ' The wall layout keeps a 40 px strip on the right for per-storey labels. Half of
                ' the remaining width is shared among the wall typologies.
                Rect_contWidth = 40
                dSeparacionPanel = ((DisenoColumnaPanel.Width - Rect_contWidth) * 0.5) / TipologiasMuro.Count

                ContadorTip = 0
                ' The entries of TipologiasMuro serve both as labels and as VectorXCol indices, so
                ' each must be at most MaxNumTipCol. CInt here rounds halves to even, so 3
                ' typologies give CInt(1.5) = 2 lines on the left.
                For tip = 0 To CInt(TipologiasMuro.Count / 2) - 1

                    e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, dSeparacionPanel + tip * dSeparacionPanel,
                                        30, dSeparacionPanel + tip * dSeparacionPanel, CSng(30 + (ColumnLength * EscalaColumnas)))


                    e.Graphics.DrawString("T" & TipologiasMuro(ContadorTip), NumberFont, System.Drawing.Brushes.Black,
                                         dSeparacionPanel + tip * dSeparacionPanel - 5, 18)

                    VectorXCol(TipologiasMuro(ContadorTip)) = dSeparacionPanel + tip * dSeparacionPanel

                    XUltimaIzquierda = dSeparacionPanel + tip * dSeparacionPanel

                    ContadorTip += 1

                Next


                PrimeraTipDerecha = ContadorTip

                ' An even wall count mirrors the left positions from the strip boundary instead of
                ' the panel edge.
                If TipologiasMuro.Count Mod 2 = 0 Then

                    For tip = CInt(TipologiasMuro.Count / 2) - 1 To 0 Step -1

                        e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + tip * dSeparacionPanel),
                                            30, DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + tip * dSeparacionPanel), CSng(30 + (ColumnLength * EscalaColumnas)))


                        e.Graphics.DrawString("T" & TipologiasMuro(ContadorTip), NumberFont, System.Drawing.Brushes.Black,
                                              DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + tip * dSeparacionPanel) - 5, 18)

                        VectorXCol(TipologiasMuro(ContadorTip)) = DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + tip * dSeparacionPanel)

                        ContadorTip = ContadorTip + 1

                    Next
                Else

                    ' The counter restarts so that ContadorTip+PrimeraTipDerecha walks the
                    ' right-hand part of TipologiasMuro. Using tip-1 places the nearest line one
                    ' spacing left of the strip.
                    ContadorTip = 0

                    For tip = TipologiasMuro.Count - CInt(TipologiasMuro.Count / 2) To 1 Step -1

                        e.Graphics.DrawLine(System.Drawing.Pens.Gainsboro, DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + (tip - 1) * dSeparacionPanel),
                                            30, DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + (tip - 1) * dSeparacionPanel), CSng(30 + (ColumnLength * EscalaColumnas)))


                        e.Graphics.DrawString("T" & TipologiasMuro(ContadorTip + PrimeraTipDerecha), NumberFont, System.Drawing.Brushes.Black,
                                              DisenoColumnaPanel.Width - Rect_contWidth - (dSeparacionPanel + (tip - 1) * dSeparacionPanel) - 5, 18)

                        VectorXCol(TipologiasMuro(ContadorTip + PrimeraTipDerecha)) = DisenoColumnaPanel.Width - Rect_contWidth -
                            (dSeparacionPanel + (tip - 1) * dSeparacionPanel)

                        ContadorTip = ContadorTip + 1

                    Next

                End If

                ' With a single wall typology, XPrimeraDerecha stays 0.
                If TipologiasMuro.Count > 1 Then
                    XPrimeraDerecha = VectorXCol(TipologiasMuro(PrimeraTipDerecha))
                End If

                ' Full-height line marking the left edge of the label strip.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, DisenoColumnaPanel.Width - Rect_contWidth, 0, DisenoColumnaPanel.Width - Rect_contWidth, DisenoColumnaPanel.Height)

                ' Two comma lists hold one entry per storey, each entry underscore-separated. For
                ' the mesh list, field 1 is printed and field 0 is shown as "(x n)". For the
                ' supplement list, field 0 picks x1 or x2, field 1 is a Settings.DG row, and field
                ' 2 is a spacing.
                Dim hvec_col() As String = Split(Av_Vertical(21, ColumnIndex), ",")

                Dim vvec_col() As String = Split(Av_Vertical(22, ColumnIndex), ",")

                ' Storey Alz is labelled at the middle between the top of band UBound-Alz and the
                ' bottom of band UBound-(Alz+1), so storey 0 is the lowest. A missing entry or an
                ' empty first field prints a maroon placeholder instead.
                For Alz = 0 To UBound(CoordenadasDeEntrePisos)
                    If Alz <= UBound(hvec_col) Then
                        Dim civ() As String = Split(hvec_col(Alz), "_")
                        If civ(0) = "" Then
                            Dim SizeC As SizeF = e.Graphics.MeasureString("SIN MALLA", Font1)
                            ' Under a 270 degree rotation, the screen y equals minus the first
                            ' coordinate and the screen x equals the second. Negating the midpoint
                            ' and subtracting half the text width centres the vertical text. The
                            ' later 90 degree turn completes 360 and restores the frame.
                            e.Graphics.RotateTransform(270)
                            Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                            ' The mesh label sits at the middle of the 40 px strip: width minus
                            ' 20.
                            Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth / 2
                            e.Graphics.DrawString("SIN MALLA", Font1, Brushes.Maroon, Xa, Ya)
                            e.Graphics.RotateTransform(90)
                        Else
                            Dim SizeC As SizeF = e.Graphics.MeasureString(civ(1) & " (x " & civ(0) & ")", Font1)
                            e.Graphics.RotateTransform(270)
                            Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                            Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth / 2
                            e.Graphics.DrawString(civ(1) & " (x " & civ(0) & ")", Font1, Brushes.Navy, Xa, Ya)
                            e.Graphics.RotateTransform(90)
                        End If

                    Else
                        Dim SizeC As SizeF = e.Graphics.MeasureString("SIN MALLA", Font1)
                        e.Graphics.RotateTransform(270)
                        Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                        Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth / 2
                        e.Graphics.DrawString("SIN MALLA", Font1, Brushes.Maroon, Xa, Ya)
                        e.Graphics.RotateTransform(90)
                    End If
                    If Alz <= UBound(vvec_col) Then
                        Dim civ() As String = Split(vvec_col(Alz), "_")
                        If civ(0) = "" Then
                            Dim SizeC As SizeF = e.Graphics.MeasureString("SIN SUPLEM.", Font1)
                            e.Graphics.RotateTransform(270)
                            Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                            ' The supplement label starts 2 px inside the strip's left edge, so it
                            ' runs beside the mesh label.
                            Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth + 2
                            e.Graphics.DrawString("SIN SUPLEM.", Font1, Brushes.Maroon, Xa, Ya)
                            e.Graphics.RotateTransform(90)
                        Else
                            Dim numc As String
                            If civ(0) = "1" Then
                                numc = "(x1)"
                            Else
                                numc = "(x2)"
                            End If

                            ' For storey Alz, the odd-position entry of the Av_Vertical(6) list is
                            ' used: entries 1, 3 and 5 for storeys 0, 1 and 2. It is passed with
                            ' the spacing field and 0.08, and the result prefixes the notation.
                            Dim not_estr As String = CantidadRefTrans(datos_muro_no_cero(2 * Alz + 1), civ(2), 0.08)
                            ' The notation is built from the prefix, the diameter symbol, the
                            ' diameter text from Settings.DG, " A ", the spacing scaled by
                            ' IDUnitsConv(7), and the x1 or x2 tag.
                            Dim NotacionEstriboCol As String = not_estr & Settings.NotacionDiamTB.Text & Settings.DG.Rows(civ(1)).Cells(1).Value & " A " & CDbl(civ(2)) * IDUnitsConv(7) & " " & numc

                            Dim SizeC As SizeF = e.Graphics.MeasureString(NotacionEstriboCol, Font1)
                            e.Graphics.RotateTransform(270)
                            Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                            Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth + 2

                            e.Graphics.DrawString(NotacionEstriboCol, Font1, Brushes.Navy, Xa, Ya)

                            e.Graphics.RotateTransform(90)
                        End If

                    Else
                        Dim SizeC As SizeF = e.Graphics.MeasureString("SIN SUPLEM.", Font1)
                        e.Graphics.RotateTransform(270)
                        Dim Xa = -(ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - Alz).PathPoints(1).Y + ApoyosDisenoColGP(UBound(ApoyosDisenoColGP) - (Alz + 1)).PathPoints(2).Y) / 2 - SizeC.Width / 2
                        Dim Ya = DisenoColumnaPanel.Width - Rect_contWidth + 2
                        e.Graphics.DrawString("SIN SUPLEM.", Font1, Brushes.Maroon, Xa, Ya)
                        e.Graphics.RotateTransform(90)
                    End If

                Next
            End If

            ' With no bars and no stirrups, the whole handler ends here, so the warning block
            ' further down is skipped too.
            If (ColRefuerzoColocadoDG.RowCount = 0 And EstribosColumnasDG.RowCount = 0) Then
                Exit Sub
            End If


            ' Later code reads CurrentCell.RowIndex. The first row is selected when no row is
            ' current and there is at least one row.
            If ColRefuerzoColocadoDG.CurrentRow Is Nothing And ColRefuerzoColocadoDG.RowCount > 0 Then
                ColRefuerzoColocadoDG.CurrentCell = ColRefuerzoColocadoDG.Rows(0).Cells(0)
            End If
            If EstribosColumnasDG.CurrentRow Is Nothing And EstribosColumnasDG.RowCount > 1 Then
                EstribosColumnasDG.CurrentCell = EstribosColumnasDG.Rows(0).Cells(0)
            End If

            Dim LongTraslapo As Double
            Dim SiguienteXmontaJ As Double

            'PARA CALCULAR SI HAY BARRAS SUPERPUESTAS (TRASLAPADAS)
            For i = 0 To ColRefuerzoColocadoDG.RowCount - 1
                ' In the placed-bar grid, cell 0 is the count, cell 1 a Settings.DG row, cell 2
                ' the length, cell 3 the start ordinate, cells 4 and 5 the bottom and top hook,
                ' and cell 6 the typology. Each 90 degree hook adds Settings.DG column 5 to
                ' SiguienteXmonta, which is removed from the length to get the straight vertical
                ' part.
                SiguienteXmonta = 0

                ' Column 1 starts as Settings.DG column 2 times this bar's count. Column 0 holds
                ' 999 until a splice partner is found.
                BarrasEmpalmaCon(i, 1) = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(2).Value * ColRefuerzoColocadoDG.Rows(i).Cells(0).Value
                BarrasEmpalmaCon(i, 0) = 999

                If ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    SiguienteXmonta = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If
                If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    SiguienteXmonta = SiguienteXmonta + Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If

                For j = 0 To ColRefuerzoColocadoDG.RowCount - 1
                    SiguienteXmontaJ = 0
                    If ColRefuerzoColocadoDG.Rows(j).Cells(4).Value = "90" Then
                        SiguienteXmontaJ = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                    End If
                    If ColRefuerzoColocadoDG.Rows(j).Cells(5).Value = "90" Then
                        SiguienteXmontaJ = SiguienteXmontaJ + Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(5).Value
                    End If
                    If Not i = j Then

                        If ColRefuerzoColocadoDG.Rows(j).Cells(6).Value = ColRefuerzoColocadoDG.Rows(i).Cells(6).Value Then

                            ' Bars on the same typology are tested for i starting inside j's
                            ' straight part, allowing i to start up to 0.05 below j. For example,
                            ' j from 0 with length 3.00 and no hooks, and i starting at 2.40: 2.45
                            ' ≥ 0 and 2.40 ≤ 3.00, so they overlap.
                            If CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + 0.05 >= CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) And CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) <= CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - SiguienteXmontaJ Then

                                ' LongTraslapo is the overlap length: top of j's straight part minus i's
                                ' start, rounded to 2 decimals. In the example above it is 3.00 −
                                ' 2.40 = 0.60.
                                LongTraslapo = Math.Round(CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value) / IDUnitsConv(0) + CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(2).Value) / IDUnitsConv(8) - CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) / IDUnitsConv(0), 2) - SiguienteXmontaJ
                                ' If the overlap covers at least 80 percent of i's length and i is
                                ' the shorter bar, i is treated as a companion bar rather than a
                                ' splice. For example, i of length 0.70 with an overlap of 0.60 ≥
                                ' 0.56 is shifted by dSeparacion, tracked to j, and given no
                                ' splice length.
                                If LongTraslapo >= 0.8 * ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) And ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) < ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8) Then
                                    If Not HorOffset(i) = dSeparacion Then HorOffset(i) = dSeparacion
                                    VOffsetTracker(i) = j
                                    VerOffset(i) = 0
                                ElseIf LongTraslapo >= 0.8 * ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8) And ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8) < ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) Then
                                    If Not HorOffset(j) = dSeparacion Then HorOffset(j) = dSeparacion
                                    VOffsetTracker(j) = i
                                    VerOffset(j) = 0
                                Else
                                    ' Otherwise this is a splice. VerOffset(i) holds its length.
                                    ' The pair is pushed apart with opposite ±1 pixel shifts: a
                                    ' bar that already has a sign keeps it, and the other bar
                                    ' takes the opposite one.
                                    VerOffset(i) = Math.Round(CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value) / IDUnitsConv(0), 2) - SiguienteXmontaJ
                                    If HorOffset(i) = 0 And HorOffset(j) = 0 Then
                                        HorOffset(j) = 1
                                        HorOffset(i) = -1
                                    ElseIf HorOffset(i) = 0 And Not HorOffset(j) = 0 Then
                                        If HorOffset(j) > 0 Then
                                            HorOffset(i) = -1
                                        Else
                                            HorOffset(i) = 1
                                        End If
                                    ElseIf Not HorOffset(i) = 0 And HorOffset(j) = 0 Then
                                        If HorOffset(i) > 0 Then
                                            HorOffset(j) = -1
                                        Else
                                            HorOffset(j) = 1
                                        End If
                                    End If
                                    ' Only the current row fills the left readout, converted with
                                    ' IDUnitsConv(8). BarrasActualesTraslapando(0) records the
                                    ' pair as "i,j".
                                    If i = ColRefuerzoColocadoDG.CurrentCell.RowIndex Then
                                        LeftDataColTB.Text = VerOffset(i) * IDUnitsConv(8)
                                        LeftSplice = VerOffset(i)

                                        BarrasActualesTraslapando(0) = i & "," & j
                                    End If
                                    ' When j ends in a 90 degree top hook, i moves a full
                                    ' dSeparacion away from it: rightward on the left half of the
                                    ' panel and leftward when its typology line is on the right
                                    ' half.
                                    If ColRefuerzoColocadoDG.Rows(j).Cells(5).Value = "90" Then
                                        HorOffset(i) = dSeparacion

                                        If VectorXCol(ColRefuerzoColocadoDG.Rows(i).Cells(6).Value) > DisenoColumnaPanel.Width / 2 Then HorOffset(i) = -dSeparacion
                                    End If

                                    ' This records the partner, keeps the larger of the two
                                    ' count-times-Settings values, and stores the splice's bottom
                                    ' (i's start) and top (j's straight top) in length units.
                                    BarrasEmpalmaCon(i, 0) = j
                                    If Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(2).Value * ColRefuerzoColocadoDG.Rows(j).Cells(0).Value > BarrasEmpalmaCon(i, 1) Then BarrasEmpalmaCon(i, 1) = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(j).Cells(1).Value).Cells(2).Value * ColRefuerzoColocadoDG.Rows(j).Cells(0).Value

                                    BarrasEmpalmaCon(i, 2) = ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)
                                    BarrasEmpalmaCon(i, 3) = CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) + CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(2).Value / IDUnitsConv(8)) - SiguienteXmontaJ


                                End If

                            ElseIf ColRefuerzoColocadoDG.Rows(j).Cells(3).Value >= ColRefuerzoColocadoDG.Rows(i).Cells(3).Value And CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)) <= CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8)) - SiguienteXmonta And i = ColRefuerzoColocadoDG.CurrentCell.RowIndex Then

                                'PREGUNTAR SI LAS OTRAS BARRAS SE TRASLAPAN CON LA BARRA ACTUAL
                                RightSplice = Math.Round(CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) + CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8)) - CDbl(ColRefuerzoColocadoDG.Rows(j).Cells(3).Value / IDUnitsConv(0)), 2) - SiguienteXmonta
                                ' This runs when the current bar i has another bar j starting
                                ' inside its straight part. The overlap runs from j's start to i's
                                ' straight top, and is shown in the right readout.
                                RightDataColTB.Text = RightSplice * IDUnitsConv(8)
                                BarrasActualesTraslapando(0) = i & "," & j
                            End If

                        End If
                    End If
                Next

            Next

            ' The bar paths are rebuilt on each paint. Slot 0 stays empty, so bar row i ends up at
            ' index i+1.
            ReDim BarrasColumnas(0)
            UbicacionInferiorToolStripMenuItem.Checked = False
            UbicacionSuperiorToolStripMenuItem.Checked = False
            'se altera el lazo para "leer" los ganchos de las barras superiores a inferiores
            For i = 0 To ColRefuerzoColocadoDG.RowCount - 1
                SiguienteXmonta = 0

                If ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    SiguienteXmonta = Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If
                If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    SiguienteXmonta = SiguienteXmonta + Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(5).Value
                End If

                Dim YInicioBarra, XBarra As Single
                XBarra = VectorXCol(ColRefuerzoColocadoDG.Rows(i).Cells(6).Value)
                ' Ordinates are measured upward from the base at 30+ColDrawHeight. With scale 40,
                ' ColDrawHeight 400 and ordinate 2.4, the bar starts at y = -96+430 = 334.
                YInicioBarra = (-ColRefuerzoColocadoDG.Rows(i).Cells(3).Value / IDUnitsConv(0)) * EscalaColumnas + 30 + ColDrawHeight

                Dim SeparacionRefHori As Single
                ' The pixel height of the straight part, without the hook allowances.
                SeparacionRefHori = (ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - SiguienteXmonta) * EscalaColumnas
                ReDim Preserve BarrasColumnas(UBound(BarrasColumnas) + 1)
                BarrasColumnas(UBound(BarrasColumnas)) = New Drawing2D.GraphicsPath
                Dim Vrtx(7) As Single
                ' Hooks point 22 px toward the panel centre, so bars in the right half hook
                ' leftward. A bar shifted by dSeparacion keeps a rightward hook. The hook end
                ' ignores HorOffset.
                Dim IZQDER As Single = 22
                If XBarra > DisenoColumnaPanel.Width / 2 And Not HorOffset(i) = dSeparacion Then IZQDER = -22

                ' The four vertices are: bottom hook end, bar bottom, bar top, top hook end.
                ' Without a hook, the hook vertex coincides with the bar end.
                Vrtx(2) = XBarra + HorOffset(i)
                Vrtx(3) = YInicioBarra
                Vrtx(4) = Vrtx(2)
                Vrtx(5) = YInicioBarra - SeparacionRefHori

                If ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "0" Then
                    Vrtx(0) = Vrtx(2)
                    Vrtx(1) = Vrtx(3)
                ElseIf ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                    Vrtx(0) = XBarra + IZQDER
                    Vrtx(1) = YInicioBarra
                End If

                If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "0" Or ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                    Vrtx(6) = Vrtx(4)
                    Vrtx(7) = Vrtx(5)

                ElseIf ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                    Vrtx(6) = XBarra + IZQDER
                    Vrtx(7) = Vrtx(5)
                End If

                ' Point takes integers, so the Single coordinates are rounded to whole pixels
                ' before widening to PointF.
                Dim BarEndPoints As PointF() = {New Point(Vrtx(0), Vrtx(1)), New Point(Vrtx(2), Vrtx(3)),
                            New Point(Vrtx(4), Vrtx(5)), New Point(Vrtx(6), Vrtx(7))}
                BarrasColumnas(UBound(BarrasColumnas)).AddLines(BarEndPoints)
                If i = ColRefuerzoColocadoDG.CurrentCell.RowIndex Then
                    BarLenghtColTB.Text = ColRefuerzoColocadoDG.Rows(i).Cells(2).Value
                    e.Graphics.DrawPath(Lapiz_BarrasHor, BarrasColumnas(UBound(BarrasColumnas)))
                    ' When the overlap pass found no right splice, the readout falls back to the
                    ' next row's splice length.
                    If RightDataColTB.Text = "" And i + 1 <= UBound(VerOffset) Then
                        RightSplice = VerOffset(i + 1)
                        RightDataColTB.Text = RightSplice * IDUnitsConv(8)
                    End If

                    Dim BoxSizeB2B As Single = 8
                    ' Three 8 px squares are centred on the bar's bottom, midpoint and top, all at
                    ' the x of the bar's lower point.
                    MoveResizeBarB(0) = New Drawing2D.GraphicsPath
                    MoveResizeBarB(1) = New Drawing2D.GraphicsPath
                    MoveResizeBarB(2) = New Drawing2D.GraphicsPath
                    Dim RectManija As Rectangle
                    RectManija.Width = BoxSizeB2B
                    RectManija.Height = BoxSizeB2B
                    RectManija.Y = BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(1).Y - BoxSizeB2B / 2
                    RectManija.X = BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(1).X - BoxSizeB2B / 2
                    MoveResizeBarB(0).AddRectangle(RectManija)

                    RectManija.Y = (BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(1).Y + BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(2).Y) / 2 - BoxSizeB2B / 2
                    MoveResizeBarB(1).AddRectangle(RectManija)

                    RectManija.Y = BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(2).Y - BoxSizeB2B / 2
                    MoveResizeBarB(2).AddRectangle(RectManija)

                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(0))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(1))
                    e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeBarB(2))

                    MostrarEnCuadroRefuerzoColToolStrip.Enabled = True
                    DuplicarRefColToolStrip.Enabled = True
                    CentrarRefColToolStrip.Enabled = True
                    EliminarRefColToolStrip.Enabled = True
                    Gancho90InfToolStripMenuItem.Enabled = True
                    Gancho90SupToolStripMenuItem.Enabled = True
                    AnclarAbajoToolStrip.Enabled = True
                    AnclarArribaToolStrip.Enabled = True

                    ' A negative start ordinate is reset to zero in the grid before it is loaded
                    ' into Ordenada1.
                    If ColRefuerzoColocadoDG.Rows(i).Cells(3).Value < 0 Then
                        FillingColData = True
                        ColRefuerzoColocadoDG.Rows(i).Cells(3).Value = 0
                        FillingColData = False
                    End If

                    Ordenada1.Value = ColRefuerzoColocadoDG.Rows(i).Cells(3).Value
                    ' The upper ordinate is the top of the straight part. A start of 2.4, a length
                    ' of 3.0 and one 90 degree hook of 0.3 give 5.1 units, scaled by
                    ' IDUnitsConv(0).
                    Ordenada2.Value = ((Ordenada1.Value / IDUnitsConv(0) + ColRefuerzoColocadoDG.Rows(i).Cells(2).Value / IDUnitsConv(8) - SiguienteXmonta) * IDUnitsConv(0))
                    BarraColUD.SelectedIndex = ColRefuerzoColocadoDG.Rows(i).Cells(1).Value
                    CantidadColUD.Value = ColRefuerzoColocadoDG.Rows(i).Cells(0).Value
                    TipologiaColUD.Value = ColRefuerzoColocadoDG.Rows(i).Cells(6).Value

                    If ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "0" Then
                        Gancho1ColInfRB.Checked = True
                    End If
                    If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "0" Then
                        Gancho1ColSupRB.Checked = True
                    End If
                    If ColRefuerzoColocadoDG.Rows(i).Cells(4).Value = "90" Then
                        Gancho90InfToolStripMenuItem.Checked = True
                        Gancho2ColInfRB.Checked = True
                    Else
                        Gancho90InfToolStripMenuItem.Checked = False
                    End If
                    If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "90" Then
                        Gancho90SupToolStripMenuItem.Checked = True
                        Gancho2ColSupRB.Checked = True
                    Else
                        Gancho90SupToolStripMenuItem.Checked = False
                    End If
                    If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then
                        Gancho3ColSupRB.Checked = True
                    End If
                Else
                    ' Bars that are not selected are drawn in the colour stored in
                    ' Settings.BarColors for their diameter row.
                    Dim ColorBarra As New SolidBrush(Settings.BarColors(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value))
                    Lapiz_Vigas.Dispose()
                    Lapiz_Vigas = New Pen(ColorBarra, 2)
                    e.Graphics.DrawPath(Lapiz_Vigas, BarrasColumnas(UBound(BarrasColumnas)))
                    Lapiz_Vigas.Dispose()
                    ColorBarra.Dispose()
                End If
                'CONTROL DE LA POSICÓN DEL TEXTO(VERTICAL O VOLTEADO)
                Dim TxtPos As Single = 15
                ' The label normally sits 15 px left of the bar. A bar shifted by dSeparacion gets
                ' its label 1 px to its right instead.
                If HorOffset(i) = dSeparacion Then TxtPos = -1
                Dim NotacionColumna As String = ColRefuerzoColocadoDG.Rows(i).Cells(0).Value & Settings.NotacionDiamTB.Text & Settings.DG.Rows(ColRefuerzoColocadoDG.Rows(i).Cells(1).Value).Cells(1).Value & Settings.NotacionLongitudTB.Text & Double.Parse(Math.Round(CDbl(ColRefuerzoColocadoDG.Rows(i).Cells(2).Value), 2)).ToString(Settings.Redondeo_RefTB.Text) & NotacionUS_Draw
                Dim Vlenght As Integer = Len(NotacionColumna)
                e.Graphics.RotateTransform(270)
                ' Text width is estimated at 10 px per character, so starting 5 px per character
                ' below the bar's midpoint roughly centres the rotated label on it.
                Dim Ya As Single = -((BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(1).Y + BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(2).Y) / 2 + Vlenght * 5)
                Dim Xa As Single = BarrasColumnas(UBound(BarrasColumnas)).PathData.Points(2).X - TxtPos
                e.Graphics.DrawString(NotacionColumna, Font1, Brushes.Navy, Ya, Xa)
                e.Graphics.RotateTransform(90)
                Dim SizeC As SizeF = e.Graphics.MeasureString(Double.Parse(Math.Round(VerOffset(i) * IDUnitsConv(8), 2)).ToString(Settings.Redondeo_RefTB.Text), NumberFont)
                ' A non-zero splice length is printed just left of the bar's lower end, about
                ' halfway up the splice.
                If Not (VerOffset(i) = 0) Then e.Graphics.DrawString(Double.Parse(Math.Round(VerOffset(i) * IDUnitsConv(8), 2)).ToString(Settings.Redondeo_RefTB.Text), NumberFont, Brushes.Black, Vrtx(2) - SizeC.Width - 1, Vrtx(3) - (VerOffset(i) / 2 * EscalaColumnas) - 8)
                ' A mechanical top end is marked by a thick 20 px vertical stroke centred on the
                ' bar's top.
                If ColRefuerzoColocadoDG.Rows(i).Cells(5).Value = "Mecánico" Then e.Graphics.DrawLine(Lapiz_BarrasVer, Vrtx(4), Vrtx(5) + 10, Vrtx(4), Vrtx(5) - 10)

            Next

            ' Stirrup paths follow the same convention as the bar paths: slot 0 empty, so row i
            ' sits at index i+1.
            ReDim EstribosColBloque(0)

            Dim Lapiz_EstriboV As New Pen(Brushes.Sienna, 1)
            ' Stirrup blocks are centred in the widest gap between adjacent typology lines,
            ' starting from index 1. The strict comparison keeps the first widest gap. Lines at 80
            ' and 320 give a single gap of 240 at index 1.
            Dim DeltaTMaxind As Integer = CInt(UBound(VectorXCol) / 2 + 0.1)

            Dim XLargest As Double
            For tiG = 1 To UBound(VectorXCol) - 1
                If Math.Abs(VectorXCol(tiG + 1) - VectorXCol(tiG)) > XLargest Then

                    XLargest = Math.Abs(VectorXCol(tiG + 1) - VectorXCol(tiG))
                    DeltaTMaxind = tiG
                End If


            Next
            ' Index 0 is raised to 1 so that VectorXCol(DeltaTMaxind+1) always pairs with a real
            ' line.
            If DeltaTMaxind = 0 Then DeltaTMaxind = 1

            Lapiz_EstriboV.DashStyle = Drawing2D.DashStyle.Dash

            dSeparacionPanel = dSeparacionPanel * 1.2
            Dim TamRect As Rectangle, posRect As Single
            ' The block is half as wide as the central gap. With gap edges at 80 and 320, it is
            ' 120 px wide, centred at 200, so X = 140.
            TamRect.Width = (XPrimeraDerecha - XUltimaIzquierda) * 0.5
            TamRect.X = ((VectorXCol(DeltaTMaxind) + VectorXCol(DeltaTMaxind + 1)) / 2) - (TamRect.Width / 2)
            For i = 0 To EstribosColumnasDG.RowCount - 1
                ReDim Preserve EstribosColBloque(UBound(EstribosColBloque) + 1)
                EstribosColBloque(UBound(EstribosColBloque)) = New Drawing2D.GraphicsPath

                ' In the stirrup grid, cell 0 is the count, cell 1 a diameter row, cell 2 the
                ' spacing, cell 3 a hook row, cell 4 the start ordinate and cell 5 the end
                ' ordinate. The height covers count-1 spacings: 11 stirrups at 0.1 with scale 40
                ' give 40 px.
                TamRect.Height = (EstribosColumnasDG.Rows(i).Cells(0).Value - 1) * EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7) * EscalaColumnas
                ' The bottom edge sits at the start ordinate. With length 10, start 1 and scale
                ' 40, the top is at 350 and the bottom at 390.
                TamRect.Y = 30 + (ColumnLength - (EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0))) * EscalaColumnas - TamRect.Height

                EstribosColBloque(UBound(EstribosColBloque)).AddRectangle(TamRect)
                If Not EstribosColumnasDG.CurrentCell Is Nothing Then
                    If i = EstribosColumnasDG.CurrentCell.RowIndex Then
                        If MostrarOcultarBordesDeEstribosTSCol.Checked = True Then e.Graphics.DrawPath(Pens.Maroon, EstribosColBloque(UBound(EstribosColBloque)))
                        Dim Lapiz_EstriboSel As New Pen(Brushes.Firebrick, 2)
                        For e_min As Integer = 1 To EstribosColumnasDG.Rows(i).Cells(0).Value
                            ' Stirrup lines are spread evenly from the bottom edge (e_min = 1) to
                            ' the top edge (e_min = count). Math.Max keeps a single stirrup from
                            ' dividing by zero and draws it at the bottom.
                            posRect = CSng(TamRect.Y - ((e_min - 1) * TamRect.Height) / Math.Max(CDbl(EstribosColumnasDG.Rows(i).Cells(0).Value) - 1, 1)) + TamRect.Height
                            e.Graphics.DrawLine(Lapiz_EstriboSel, TamRect.X, posRect, TamRect.X + TamRect.Width, posRect)
                            ' Cell 5 receives the end ordinate, start + (count-1)×spacing,
                            ' expressed in grid units through IDUnitsConv(0).
                            EstribosColumnasDG.Rows(i).Cells(5).Value = ((EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) + ((EstribosColumnasDG.Rows(i).Cells(0).Value - 1) * EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7))) * IDUnitsConv(0)

                        Next

                        Dim BoxSizeB2B As Single = 8
                        MoveResizeStirrup(0) = New Drawing2D.GraphicsPath
                        MoveResizeStirrup(1) = New Drawing2D.GraphicsPath
                        MoveResizeStirrup(2) = New Drawing2D.GraphicsPath
                        Dim RectManija As Rectangle
                        RectManija.Width = BoxSizeB2B
                        RectManija.Height = BoxSizeB2B
                        ' Rectangle path point 0 is the top-left corner and point 2 the
                        ' bottom-right. The square handle sits on the bottom edge, and two upward
                        ' triangles sit at mid-height and at the top, all 4 px inside the left
                        ' edge.
                        RectManija.Y = EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(2).Y - BoxSizeB2B / 2
                        RectManija.X = EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(0).X + BoxSizeB2B / 2
                        MoveResizeStirrup(0).AddRectangle(RectManija)

                        RectManija.X = EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(0).X + BoxSizeB2B / 2

                        RectManija.Y = (EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(2).Y + EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(0).Y) / 2

                        Dim BotonRecorte As PointF() = {New Point(RectManija.X, RectManija.Y), New Point(RectManija.X + BoxSizeB2B, RectManija.Y),
                                  New Point(RectManija.X + BoxSizeB2B / 2, RectManija.Y - BoxSizeB2B)}
                        MoveResizeStirrup(1).AddPolygon(BotonRecorte)
                        RectManija.Y = EstribosColBloque(UBound(EstribosColBloque)).PathData.Points(0).Y
                        Dim BotonExtension As PointF() = {New Point(RectManija.X, RectManija.Y), New Point(RectManija.X + BoxSizeB2B, RectManija.Y),
                                  New Point(RectManija.X + BoxSizeB2B / 2, RectManija.Y - BoxSizeB2B)}
                        MoveResizeStirrup(2).AddPolygon(BotonExtension)
                        e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(0))
                        e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(1))
                        e.Graphics.FillPath(Brushes.DeepSkyBlue, MoveResizeStirrup(2))

                        CantidadEstribosColUD.Value = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(0).Value
                        DiametroEstriboColUD.SelectedIndex = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(1).Value
                        SeparacionEstribosColUD.Value = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(2).Value
                        DiametroGanchoColUD.SelectedIndex = EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(3).Value
                        ' A negative start is replaced by 0.01 before the ordinate control is
                        ' loaded.
                        If EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value < 0 Then
                            EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value = 0.01
                        End If
                        Ordenada_EstribosColUD.Value = CDbl(EstribosColumnasDG.Rows(EstribosColumnasDG.CurrentCell.RowIndex).Cells(4).Value)
                    Else
                        For e_min As Integer = 1 To EstribosColumnasDG.Rows(i).Cells(0).Value
                            posRect = CSng(TamRect.Y - ((e_min - 1) * TamRect.Height) / Math.Max(CDbl(EstribosColumnasDG.Rows(i).Cells(0).Value) - 1, 1)) + TamRect.Height
                            e.Graphics.DrawLine(Pens.SeaGreen, TamRect.X, posRect, TamRect.X + TamRect.Width, posRect)
                            EstribosColumnasDG.Rows(i).Cells(5).Value = ((EstribosColumnasDG.Rows(i).Cells(4).Value / IDUnitsConv(0)) + ((EstribosColumnasDG.Rows(i).Cells(0).Value - 1) * EstribosColumnasDG.Rows(i).Cells(2).Value / IDUnitsConv(7))) * IDUnitsConv(0)

                        Next
                        If MostrarOcultarBordesDeEstribosTSCol.Checked = True Then
                            e.Graphics.DrawPath(Lapiz_EstriboV, EstribosColBloque(UBound(EstribosColBloque)))
                        End If
                    End If
                End If
                ' The spacing is formatted with the stirrup rounding format. When that format
                ' contains "000" and the text ends in a zero after a decimal point, one trailing
                ' zero is dropped, so 0.15 with "0.000" shows as "0.15".
                Dim StrRounded As String = Double.Parse(Math.Round(EstribosColumnasDG.Rows(i).Cells(2).Value * 1, 3)).ToString(Settings.Redondeo_EstriboTB.Text)
                If InStr(StrRounded, ".") > 0 And StrRounded.Last = "0" And InStr(Settings.Redondeo_EstriboTB.Text, "000") > 0 Then StrRounded = StrRounded.Remove(StrRounded.Length - 1)
                Dim SizeC As SizeF = e.Graphics.MeasureString(EstribosColumnasDG.Rows(i).Cells(0).Value & Settings.NotacionDiamTB.Text & Settings.DG.Rows(EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(1).Value & "/" & StrRounded & NotacionUS_Draw, Font1)
                ' The white backing strip, 10 px tall, is centred horizontally. Its y, top +
                ' (H-20)/2 + 10, equals the block's mid-height.
                e.Graphics.FillRectangle(Brushes.White, TamRect.X + (TamRect.Width - SizeC.Width) / 2, CSng(TamRect.Y + ((TamRect.Height - 20) / 2) + 10), SizeC.Width, 10)
                e.Graphics.DrawString(EstribosColumnasDG.Rows(i).Cells(0).Value & Settings.NotacionDiamTB.Text & Settings.DG.Rows(EstribosColumnasDG.Rows(i).Cells(1).Value).Cells(1).Value & "/" & StrRounded & NotacionUS_Draw, Font1, Brushes.Navy, TamRect.X + (TamRect.Width - SizeC.Width) / 2, TamRect.Y + ((TamRect.Height - 20) / 2) + 10)
            Next
            ' The flag is cleared both on success and in the handler. Any drawing error is
            ' swallowed, and the warnings are still evaluated.
            DrawingRebar = False
        Catch ex As Exception
            DrawingRebar = False
        End Try
        Try

            ' WarningVertical gets one row per Av_Vertical(8) entry and five columns. The check
            ' routine is chosen by the same column-or-wall test used at the top.
            If OcultarAdvertenciasVertical.Checked = False Then
                Dim Avv() As String = Split(Av_Vertical(8, ColumnIndex), ",")
                ReDim WarningVertical(UBound(Avv), 4)

                If Av_Vertical(1, ColumnIndex) = "" Then


                    Call Consistencia()
                Else
                    Call ConsistenciaMuro()
                End If
                Dim CotaMedia As Double
                For VC = 0 To UBound(WarningVertical)


                    If Not WarningVertical(VC, 2) Is Nothing Then
                        ' Each badge is placed at the storey's mid level, the average of
                        ' CoordenadasDeEntrePisos columns 0 and 3. With length 10, level 1.5 and
                        ' scale 40, y = 370: the "L!" circle spans 370–390 and the "T!" circle
                        ' 350–370.
                        CotaMedia = (CoordenadasDeEntrePisos(VC, 0) + CoordenadasDeEntrePisos(VC, 3)) / 2
                        WarningVertical(VC, 2).addellipse(2, CSng((ColumnLength - CotaMedia) * EscalaColumnas + 30), 20, 20)
                        e.Graphics.FillPath(Brushes.Gold, WarningVertical(VC, 2))
                        e.Graphics.DrawPath(Pens.Black, WarningVertical(VC, 2))
                        e.Graphics.DrawString("L!", Font1, Brushes.Black, 5, CSng((ColumnLength - CotaMedia) * EscalaColumnas + 30) + 3)

                    End If
                    If Not WarningVertical(VC, 1) Is Nothing Then
                        CotaMedia = (CoordenadasDeEntrePisos(VC, 0) + CoordenadasDeEntrePisos(VC, 3)) / 2
                        WarningVertical(VC, 1).addellipse(2, CSng((ColumnLength - CotaMedia) * EscalaColumnas + 30) - 20, 20, 20)
                        ' Green marks this one confinement message; every other transverse warning
                        ' is gold.
                        If WarningVertical(VC, 3) = "No se verifican condiciones de confinamiento" Then
                            e.Graphics.FillPath(Brushes.Green, WarningVertical(VC, 1))
                        Else
                            e.Graphics.FillPath(Brushes.Gold, WarningVertical(VC, 1))
                        End If

                        e.Graphics.DrawPath(Pens.Black, WarningVertical(VC, 1))
                        e.Graphics.DrawString("T!", Font1, Brushes.Black, 5, CSng((ColumnLength - CotaMedia) * EscalaColumnas + 30) - 17)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure during the checks or the badge drawing only writes this console line.
            Consola.AppendText("Error al evaluar la consistencia del alzado " & vbCrLf)
        End Try
    End Sub
End Class
