' Reacts to clicks on an Eyeshot model by splitting the selected entity's text on "_" and syncing
' the main form's column, floor and beam ribbons to it. It also gathers beams for a join. Picked
' beams build up in the class-level VigasSeleccionadas list across clicks. ClicModelo keeps only
' the beams on the same floor as the first one, clears row 32 of DisBeams, hands the list to
' OrdenarVigas and draws arrows from DisBeams values. The join button runs MetodoUnir, which calls
' CrearViga per floor, and then rebuilds Model1 from scratch.
Imports System.Data.SqlClient
Imports devDept.Data
Imports devDept.DraftingDemo
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry

Partial Public Class SolidView
    Inherits Form

#Region "PrimaryCommand"
    ''' <summary>
    ''' The split entity text is used by position: part 1 is compared with "BeamE", part 2 with the
    ''' column or floor dropdown text, part 3 with the beam dropdown text, and part 4 indexes a
    ''' DisBeams column. ExtSel stays True unless a beam other than "BeamE" is handled, and that
    ''' decides at the end whether the accumulated selection is dropped.
    ''' </summary>
    Public Sub ClicModelo(ModelObject)

        Dim temp_CHC() As String
        Dim ExtSel As Boolean = True
        Dim VigasMult As New ArrayList
        Dim PosicionEntEnArreglo As Integer = 0
        Dim PosicionEntEnArregloClick As Integer = 0
        Dim SelectedVigas() As String
        ' Slot 0 is never filled because entries are appended from index 1. That is why the arrow
        ' loop starts at 1 and only runs when UBound is above 0.
        Dim BeamsColumnDisposition(0) As Long

        ' Clicks on the model named "Model2_Columns" leave the existing arrows in place.
        If (ModelObject.name <> "Model2_Columns") Then
            'Función para cambiar color de las demás vigas cuando se selecciona una viga
            RemoveArrows(ModelObject)
        End If

        ' Joining stays disabled unless this click reaches a beam other than "BeamE".
        UnirVigas.Enabled = False

        For Each item As devDept.Eyeshot.Entities.Entity In ModelObject.Entities
            If item.Selected = True Then

                'Desplegable Viga Actual
                ModifyEnt(ModelObject, "", -1)
                temp_CHC = Split(item.ToString(), "_")

                If InStr(item.ToString(), "Col") > 0 Then
                    ' A column name that contains an underscore splits into one extra part. For
                    ' example, "x_Col_C_1_y" gives five parts (UBound 4), so parts 2 and 3 are
                    ' rejoined into "C_1" before the dropdown comparison.
                    If UBound(temp_CHC) > 3 Then
                        temp_CHC(2) = temp_CHC(2) & "_" & temp_CHC(3)
                    End If

                    'Selección de columna
                    For ForValCol As Integer = 0 To FormularioPpal.RibbonColActual.DropDownItems.Count - 1
                        If (temp_CHC(2) = FormularioPpal.RibbonColActual.DropDownItems(ForValCol).Text) Then
                            FormularioPpal.RibbonColActual.SelectedItem = FormularioPpal.RibbonColActual.DropDownItems(ForValCol)
                            ' Switches the ribbon to tab index 3. The form is brought to the front
                            ' only when the click came from a model whose parent is named
                            ' "SolidView".
                            FormularioPpal.Ribbon1.ActiveTab = FormularioPpal.Ribbon1.Tabs(3)
                            If (ModelObject.Parent.Name = "SolidView") Then
                                Me.Activate()
                            End If
                        End If
                    Next
                    ' Only the first selected column is handled, because this leaves the whole
                    ' entity loop.
                    Exit For


                ElseIf InStr(item.ToString(), "Beam") > 0 Then

                    temp_CHC = Split(item.ToString(), "_")
                    'Selección piso viga
                    If InStr(item.ToString(), "Beam") > 0 Then
                        For ForBeamsFloor As Integer = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
                            If (temp_CHC(2) = FormularioPpal.RibbonPisoViga.DropDownItems(ForBeamsFloor).Text) Then
                                If (ModelObject.Parent.Name = "SolidView") Then
                                    FormularioPpal.Ribbon1.ActiveTab = FormularioPpal.Ribbon1.Tabs(4)
                                    Me.Activate()
                                    FormularioPpal.RibbonPisoViga.SelectedItem = FormularioPpal.RibbonPisoViga.DropDownItems(ForBeamsFloor)
                                End If
                                If MultiSelectionBeams.SeleccionPisoMultiple Then
                                    ' With several floors selected, a beam on a floor whose flag
                                    ' is 0 is deselected. PosicionEntEnArreglo equals this item's
                                    ' index because it grows by one per entity.
                                    If (MultiSelectionBeams.SeleccionPisoMultiple_Vals(ForBeamsFloor) = 0) Then

                                        ModelObject.Entities(PosicionEntEnArreglo).Selected = False
                                    End If
                                End If

                                ' Outside CrossSection mode, "BeamE" beams only sync the beam
                                ' dropdown. A match returns from the sub at once, so that click
                                ' draws no arrows and skips Regen and Invalidate.
                                If temp_CHC(1) = "BeamE" Then
                                    If ModelObject.ActionMode <> devDept.Eyeshot.actionType.CrossSection Then
                                        For ForViga As Integer = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                                            If (temp_CHC(3) = FormularioPpal.RibbonVigaActual.DropDownItems(ForViga).Text) Then
                                                FormularioPpal.RibbonVigaActual.SelectedItem = FormularioPpal.RibbonVigaActual.DropDownItems(ForViga)
                                                Exit Sub
                                            End If
                                        Next
                                    End If

                                Else
                                    ExtSel = False

                                    UnirVigas.Enabled = True
                                    FormularioPpal.InvertirExtremosToolStripMenuItem.Enabled = True
                                    FormularioPpal.JoinBeams2.Enabled = True
                                    PlantaVigas.JoinBeams2.Enabled = True
                                    VigasMult.Add(item.ToString())
                                    'Encontrar el valor de la posición de la entidad generalmente en el arreglo Entities de la viga seleccionada

                                    If (VigasSeleccionadas.Contains(item.ToString()) = False And (ModelObject.Entities(PosicionEntEnArreglo).Selected = True)) Then
                                        ' A beam is added only if it is not listed yet and is
                                        ' still selected after the floor check. Repeated clicks
                                        ' therefore do not duplicate it.
                                        VigasSeleccionadas.Add(item.ToString())
                                    End If
                                    ' When the model's parent is not "SolidView", part 4 goes
                                    ' straight into the arrow list. In SolidView the entries are
                                    ' added later from the ordered list instead.
                                    If ModelObject.Parent.Name <> "SolidView" Then
                                        SelectedVigas = Split(item.ToString(), "_")

                                        ReDim Preserve BeamsColumnDisposition(UBound(BeamsColumnDisposition) + 1)
                                        BeamsColumnDisposition(UBound(BeamsColumnDisposition)) = SelectedVigas(4)
                                    End If

                                End If

                                ' Beams with a 1 in DisBeams row 33 are deselected after they have
                                ' been recorded.
                                If DisBeams(33, temp_CHC(4)) = 1 Then
                                    item.Selected = False

                                End If
                                ' Leaves only the floor loop; the outer loop goes on to the next
                                ' selected entities.
                                Exit For
                            End If
                        Next
                    End If

                End If
            End If
            PosicionEntEnArreglo += 1

        Next
        Dim cont_En_VigasSel As Integer = 0
        Dim OrdenVigasSeleccionadas As New ArrayList
        ' The first accumulated beam that was also picked in this click sets the reference floor,
        ' because temp_CHC keeps its parts. Later beams on the same floor add their last part, and
        ' a beam on another floor disables joining. For example, "a_B_P1_V1_5" followed by
        ' "a_B_P2_V2_7" gives ["5"] and joining off.
        For Each item_VinSel In VigasSeleccionadas
            If VigasMult.Contains(item_VinSel) Then
                If OrdenVigasSeleccionadas.Count = 0 Then
                    temp_CHC = Split(item_VinSel, "_")
                    OrdenVigasSeleccionadas.Add(temp_CHC(UBound(temp_CHC)))
                Else
                    SelectedVigas = Split(item_VinSel, "_")
                    If temp_CHC(2) = SelectedVigas(2) Then
                        OrdenVigasSeleccionadas.Add(SelectedVigas(UBound(temp_CHC)))
                    Else
                        UnirVigas.Enabled = False
                        FormularioPpal.JoinBeams2.Enabled = False
                        PlantaVigas.JoinBeams2.Enabled = False
                        FormularioPpal.InvertirExtremosToolStripMenuItem.Enabled = False

                    End If
                End If

            End If
            cont_En_VigasSel += 1

        Next


        'Permitir Unir vigas en caso de ser seleccionadas vigas cuya coordenada Y sean iguales
        BeamSelectionOrder = 0
        ' BeamSelectionOrder and row 32 of every DisBeams column are cleared before OrdenarVigas
        ' runs.
        For I_InitVal2 As Integer = 0 To UBound(DisBeams, 2)
            DisBeams(32, I_InitVal2) = 0
        Next
        OrdenarVigas(OrdenVigasSeleccionadas)

        ' The beam plan is refreshed once per ordered beam, on whichever plan panel is showing.
        For Each Viga_Seleccionada In OrdenVigasSeleccionadas
            If (FormularioPpal.PanelInfVigas.Panel1Collapsed = False) Then
                FormularioPpal.BeamPlan.Refresh()
            Else
                PlantaVigas.BeamPlan.Refresh()
            End If

            If (ModelObject.Parent.Name = "SolidView") Then
                ' Arrows on FormularioPpal.Model1 are removed too, so the arrows added below
                ' replace them.
                RemoveArrows(FormularioPpal.Model1)

                ReDim Preserve BeamsColumnDisposition(UBound(BeamsColumnDisposition) + 1)
                BeamsColumnDisposition(UBound(BeamsColumnDisposition)) = Viga_Seleccionada
                'GUARDO EL ARRAY DE VIGAS EN SU ORDEN DE SELECCION PERO CON LA POSICION DEL ARRAY EN EL INDICE
            End If

        Next

        If UBound(BeamsColumnDisposition) > 0 Then
            For I_InitValB As Integer = 1 To UBound(BeamsColumnDisposition)

                If (ModelObject.Parent.Name = "SolidView") Then
                    ' Each arrow takes DisBeams rows 20 to 25 rounded to three decimals. The last
                    ' value is row 7 + row 4 + row 8 minus 0.5; for example 3, 0.3 and 0.2 give
                    ' 3.0. In SolidView both the clicked model and Model1 get the arrow.
                    AddArrows(ModelObject, Math.Round(CDbl(DisBeams(20, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(21, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(22, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(23, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(24, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(25, BeamsColumnDisposition(I_InitValB))), 3), CDbl(DisBeams(7, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(4, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(8, BeamsColumnDisposition(I_InitValB))) - 0.5)
                    AddArrows(FormularioPpal.Model1, Math.Round(CDbl(DisBeams(20, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(21, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(22, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(23, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(24, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(25, BeamsColumnDisposition(I_InitValB))), 3), CDbl(DisBeams(7, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(4, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(8, BeamsColumnDisposition(I_InitValB))) - 0.5)


                Else
                    ' Clicks from other models draw the arrow only on the clicked model.
                    AddArrows(ModelObject, Math.Round(CDbl(DisBeams(20, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(21, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(22, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(23, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(24, BeamsColumnDisposition(I_InitValB))), 3), Math.Round(CDbl(DisBeams(25, BeamsColumnDisposition(I_InitValB))), 3), CDbl(DisBeams(7, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(4, BeamsColumnDisposition(I_InitValB))) + CDbl(DisBeams(8, BeamsColumnDisposition(I_InitValB))) - 0.5)

                End If

            Next
        End If
        PosicionEntEnArreglo = 0

        If MultiSelectionBeams.SeleccionPisoMultiple Then
            SeleccionMultipleAltura()
        End If

        ' No beam other than "BeamE" was handled in this click, so the accumulated selection is
        ' dropped and every join control is disabled.
        If ExtSel = True Then
            VigasSeleccionadas.Clear()
            UnirVigas.Enabled = False
            FormularioPpal.JoinBeams2.Enabled = False
            PlantaVigas.JoinBeams2.Enabled = False
            FormularioPpal.InvertirExtremosToolStripMenuItem.Enabled = False

            If (FormularioPpal.PanelInfVigas.Panel1Collapsed = False) Then
                FormularioPpal.BeamPlan.Refresh()
            Else
                PlantaVigas.BeamPlan.Refresh()
            End If
        End If

        ' Regen rebuilds the entity graphics after the selection changes, and Invalidate schedules
        ' the repaint.
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()

    End Sub

#End Region

#Region "OptionsButtonsModel"

    ' Sub para deseleccionar vert. de cotas lineales
    Public Sub UnselectCVert()
        'Sub para deseleccionar vert. de cotas lineales
        Dim CotLinArray As devDept.Eyeshot.Entities.Entity
        ' Clears the selection on every entity in Model1, whatever its type.
        For Each CotLinArray In Model1.Entities
            CotLinArray.Selected = False
        Next
    End Sub

    Public Sub UnirVigas_Click(sender As Object, e As EventArgs) Handles UnirVigas.Click
        ' The join runs before the scene is cleared so that Solid_Draw rebuilds Model1 from the
        ' updated data. The rebuild also happens when the join was cancelled.
        MetodoUnir()
        Model1.Clear()
        Model1.Materials.Clear()
        Model1.Blocks.Clear()
        Model1.Entities.Clear()
        Model1.Labels.Clear()
        Solid_Draw(Model1)
        Model1.Refresh()

    End Sub

    Public Sub MetodoUnir()
        ' Deflection drawing is switched off before any beam is created.
        DrawDeflection = False

        If MultiSelectionBeams.SeleccionPisoMultiple Then
            ' New Object(1) makes two slots, both Nothing. Slot 0 still being Nothing after
            ' CrearViga is taken as a cancel, and an early exit leaves row 32 and these parameters
            ' as they were.
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}
            For ForBeamsFloorCreate As Integer = 0 To UBound(MultiSelectionBeams.SeleccionPisoMultiple_Vals)
                If (MultiSelectionBeams.SeleccionPisoMultiple_Vals(ForBeamsFloorCreate) = 1) Then
                    CrearViga(FormularioPpal.RibbonPisoViga.DropDownItems(ForBeamsFloorCreate).Text)
                    If (MultiSelectionBeams.ParametrosCreacionVigasMultiples(0) = Nothing) Then 'Si se le da cancelar a unir vigas
                        Exit Sub
                    End If
                End If
            Next
            ' Once every flagged floor has been handled, row 32 and the parameters are reset for
            ' the next join.
            For I_InitVal2 As Integer = 0 To UBound(DisBeams, 2)
                DisBeams(32, I_InitVal2) = 0
            Next
            MultiSelectionBeams.ParametrosCreacionVigasMultiples = New Object(1) {}
        Else
            ' With a single floor, the floor text currently in the ribbon is used, followed by
            ' SetBeams.
            CrearViga(FormularioPpal.RibbonPisoViga.TextBoxText)

            SetBeams()

        End If
    End Sub


#End Region

#Region "VerticeRotarVigas"


    Public Sub MostrarVertices(ModelObject)
        ' Vertex display mirrors the toolbar toggle, and Invalidate repaints the model.
        ModelObject.ShowVertices = FormularioPpal.ToolStripButtonVertex.Checked
        ModelObject.Invalidate()

    End Sub


#End Region


End Class
