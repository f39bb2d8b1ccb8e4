' Drives a 3D model window in which the model's entities and labels are shown or hidden by floor
' and by kind. Each entity and label is matched through a name kept in the parallel arrays
' EyeS_Ent and EyeS_Labels. AddEnt and AddLabel must be called once per item, in the same order
' the items enter Model1, so index k in each array names item k. On load, one checkbox per floor
' is built into PisosEyeS from the main form's floor menu, and CustomClickFloor re-applies
' visibility from every checkbox. Menu handlers also switch display mode, navigation mode and the
' clipping plane, and export the model.
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Geometry

Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves six menu items and branches on the sender's name. It flips the item's
    ''' check mark first, so every branch below reads the new state.
    ''' </summary>
    Private Sub NombresDeVigasSinCrearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NombresDeVigasSinCrearToolStripMenuItem.Click, NombresDeVigasCreadasToolStripMenuItem.Click, ElementosVerticalesToolStripMenuItem.Click, ElementosHorizontalesToolStripMenuItem.Click, ElementosTransparentesToolStripMenuItem.Click, PlanoDeCorteToolStripMenuItem.Click
        'Checked De los elementos llama los elementos y coloca o quita el chulito de la barra
        If sender.Checked = True Then
            sender.Checked = False
        Else
            sender.Checked = True
        End If
        Try


            'Esconde o muestra los nombres de las vigas
            If sender.name = "NombresDeVigasSinCrearToolStripMenuItem" Then
                OcultarNombresVigasSinCrear(Me.Model1, sender)
            ElseIf sender.name = "NombresDeVigasCreadasToolStripMenuItem" Then
                OcultarNombresVigasCreadas(Me.Model1, sender)
            ElseIf sender.name = "ElementosVerticalesToolStripMenuItem" Then
                For U = 0 To Model1.Entities.Count - 1
                    ' InStr returns 0 when the text is absent, so this matches any entity name
                    ' containing "Col" anywhere, and sets its visibility to the new check state.
                    If InStr(EyeS_Ent(U), "Col") > 0 Then
                        Model1.Entities(U).Visible = sender.Checked
                    End If
                Next
                Model1.Entities.Regen()
                Model1.Invalidate()
            ElseIf sender.name = "ElementosHorizontalesToolStripMenuItem" Then
                For U = 0 To Model1.Entities.Count - 1
                    If InStr(EyeS_Ent(U), "Viga") > 0 Then
                        Model1.Entities(U).Visible = sender.Checked
                    End If
                Next
                Model1.Entities.Regen()
                Model1.Invalidate()
            ElseIf sender.name = "ElementosTransparentesToolStripMenuItem" Then
                'Elementos transparentes
                If sender.checked = True Then
                    ' A checked item switches to wireframe so hidden members show through, and
                    ' unchecking returns to rendered shading.
                    Model1.DisplayMode = displayType.Wireframe
                    Model1.Entities.UpdateBoundingBox()

                Else
                    Model1.DisplayMode = displayType.Rendered
                    Model1.Entities.UpdateBoundingBox()
                End If
                Model1.Entities.Regen()
                Model1.Invalidate()

            ElseIf sender.name = "PlanoDeCorteToolStripMenuItem" Then
                If sender.Checked Then
                    ' Checking starts editing the first clipping plane with a transparent plane
                    ' and light grey caps on the cut faces. Unchecking cancels the cut.
                    Model1.ClippingPlane1.Edit(Color.Transparent)
                    Model1.ClippingPlane1.CappingColor = Color.LightGray
                Else
                    Model1.ClippingPlane1.Cancel()
                End If
            End If
            ' Runs after whichever branch matched, so the two name-label branches also get a
            ' regenerate and repaint.
            Model1.Entities.Regen()
            Model1.Invalidate()


        Catch ex As Exception

        End Try

    End Sub

    Private Sub SolidView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim contador As Integer
            If UBound(DisBeams, 2) > 1 Then
                Me.Panel1.Controls.Clear()


                ' Row 0 holds the floor name, rows 2–5 hold starting bounds (999 and -999), and
                ' row 6 holds the floor's CheckBox. Floors run along the second dimension because
                ' ReDim Preserve can only resize the last one.
                ReDim PisosEyeS(6, 0)

                For Each elemento In FormularioPpal.RibbonPisoViga.DropDownItems
                    ReDim Preserve PisosEyeS(6, contador)

                    ' Stops at the first floor item with empty text. The slot already grown for it
                    ' is trimmed after the loop.
                    If elemento.Text = "" Then Exit For
                    PisosEyeS(0, contador) = elemento.Text
                    PisosEyeS(2, contador) = 999 'Xmin
                    PisosEyeS(3, contador) = 999 'Ymin
                    PisosEyeS(4, contador) = -999 'Xmin
                    PisosEyeS(5, contador) = -999 ' Ymin

                    PisosEyeS(6, contador) = New System.Windows.Forms.CheckBox


                    ' A non-negative PisoSeleccionado isolates one floor. For example, with five
                    ' floors and PisoSeleccionado = 2, only the third checkbox starts checked.
                    ' Otherwise every floor starts checked.
                    If PisoSeleccionado >= 0 Then
                        If contador = PisoSeleccionado Then
                            'Individualizar del piso
                            PisosEyeS(6, contador).Checked = True
                            PisosEyeS(6, contador).CheckState = CheckState.Checked
                        Else
                            PisosEyeS(6, contador).Checked = False
                            PisosEyeS(6, contador).CheckState = CheckState.Unchecked
                        End If

                    Else
                        PisosEyeS(6, contador).Checked = True
                        PisosEyeS(6, contador).CheckState = CheckState.Checked
                    End If

                    PisosEyeS(6, contador).Text = elemento.Text
                    PisosEyeS(6, contador).Width = 100
                    ' Checkboxes are stacked 21 pixels apart, so floor 3 sits at y = 63.
                    PisosEyeS(6, contador).Location = New System.Drawing.Point(3, 21 * contador)
                    Me.Panel1.Controls.Add(PisosEyeS(6, contador))

                    ' Every checkbox shares CustomClickFloor, which re-reads all checkboxes rather
                    ' than just the clicked one.
                    AddHandler CType(PisosEyeS(6, contador), System.Windows.Forms.CheckBox).Click, AddressOf CustomClickFloor
                    contador = contador + 1

                Next
            End If
            ' Only floors that got a checkbox keep a slot, so select-all finds no empty one.
            ReDim Preserve PisosEyeS(6, contador - 1)

            ' The vertical-elements item starts unchecked when a single floor is isolated, and
            ' checked when all floors are shown.
            If PisoSeleccionado >= 0 Then
                ElementosVerticalesToolStripMenuItem.Checked = False

            Else
                ElementosVerticalesToolStripMenuItem.Checked = True
            End If

            Solid_Draw(Model1)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub DeseleccionarTotoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeseleccionarTotoToolStripMenuItem.Click
        ' All boxes are set first and CustomClickFloor is then called once. It ignores its sender
        ' and applies every checkbox state in one pass and one redraw.
        For U = 0 To UBound(PisosEyeS, 2)
            PisosEyeS(6, U).Checked = False
            PisosEyeS(6, U).CheckState = CheckState.Unchecked
        Next
        CustomClickFloor(Nothing, EventArgs.Empty)
    End Sub

    Private Sub SeleccionarTodoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeleccionarTodoToolStripMenuItem.Click
        For U = 0 To UBound(PisosEyeS, 2)
            PisosEyeS(6, U).Checked = True
            PisosEyeS(6, U).CheckState = CheckState.Checked
        Next
        CustomClickFloor(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The three navigation items act as a radio group: all are cleared and only the clicked one is
    ''' checked again.
    ''' </summary>
    Private Sub ExaminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExaminarToolStripMenuItem.Click, CaminarToolStripMenuItem.Click, Aerea.Click
        Me.ExaminarToolStripMenuItem.Checked = False
        Me.CaminarToolStripMenuItem.Checked = False
        Me.Aerea.Checked = False
        sender.checked = True
        If sender.name = "ExaminarToolStripMenuItem" Then
            Model1.Viewports(0).Navigation.Mode = Eyeshot.Camera.navigationType.Examine
        ElseIf sender.name = "CaminarToolStripMenuItem" Then
            Model1.Viewports(0).Navigation.Mode = Eyeshot.Camera.navigationType.Walk
            MsgBox("Use las teclas W, A, S, D para navegar y el mouse para controlar la cámara")
            Model1.Viewports(0).Navigation.Acceleration = 0.01
            Model1.Viewports(0).Navigation.Speed = 0.15
            ' Walk mode also moves the camera to (0, 0, 1) before the user starts walking.
            Model1.Camera.Location = New Point3D(0, 0, 1)
        Else
            Model1.Viewports(0).Navigation.Mode = Eyeshot.Camera.navigationType.Fly
            MsgBox("Use las teclas W, A, S, D para navegar y el mouse para controlar la cámara")
            Model1.Viewports(0).Navigation.Acceleration = 0.01
            Model1.Viewports(0).Navigation.Speed = 0.15
            Model1.Viewports(0).Navigation.RotationSpeed = 0.3

        End If


    End Sub
    Sub AddEnt(Value, ModelObject)
        ' Names are routed by the owning form's name. Items of the "SolidView" form go to
        ' EyeS_Ent, and items of any other form go to EyeS_Ent_Aux. In both branches the value
        ' goes into the current last slot. For example, the first call writes slot 0 and grows the
        ' array to UBound 1, and the next call writes slot 1.
        If ModelObject.Parent.Name = "SolidView" Then


            If UBound(EyeS_Ent) = 0 Then
                EyeS_Ent(0) = Value
                ' One slot per call, so EyeS_Ent(k) names Entities(k); the last slot is always empty.
                ReDim Preserve EyeS_Ent(UBound(EyeS_Ent) + 1)
            Else
                EyeS_Ent(UBound(EyeS_Ent)) = Value
                ReDim Preserve EyeS_Ent(UBound(EyeS_Ent) + 1)
            End If

        Else
            If UBound(EyeS_Ent_Aux) = 0 Then
                EyeS_Ent_Aux(0) = Value
                ReDim Preserve EyeS_Ent_Aux(UBound(EyeS_Ent_Aux) + 1 + 1)
            Else
                EyeS_Ent_Aux(UBound(EyeS_Ent_Aux)) = Value
                ReDim Preserve EyeS_Ent_Aux(UBound(EyeS_Ent_Aux) + 1 + 1)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same routing as AddEnt, applied to the label name arrays, growing one slot per call so
    ''' that EyeS_Labels(k) names Labels(k).
    ''' </summary>
    Sub AddLabel(Value, ModelObject)
        If ModelObject.Parent.Name = "SolidView" Then

            If UBound(EyeS_Labels) = 0 Then
                EyeS_Labels(0) = Value
                ReDim Preserve EyeS_Labels(UBound(EyeS_Labels) + 1)
            Else
                EyeS_Labels(UBound(EyeS_Labels)) = Value
                ReDim Preserve EyeS_Labels(UBound(EyeS_Labels) + 1)
            End If

        Else
            If UBound(EyeS_Labels_Aux) = 0 Then
                EyeS_Labels_Aux(0) = Value
                ReDim Preserve EyeS_Labels_Aux(UBound(EyeS_Labels_Aux) + 1)
            Else
                EyeS_Labels_Aux(UBound(EyeS_Labels_Aux)) = Value
                ReDim Preserve EyeS_Labels_Aux(UBound(EyeS_Labels_Aux) + 1)
            End If

        End If
    End Sub
    ''' <summary>
    ''' For each floor checkbox, makes three passes. The first covers entities whose name is the
    ''' floor name after one underscore. The second covers name labels whose text contains the floor
    ''' name. The third covers TextOnly labels whose text equals the floor name. Each match gets
    ''' that checkbox's Checked value.
    ''' </summary>
    Sub CustomClickFloor(Sender As Object, e As EventArgs)
        Try
            For VectorV = 0 To UBound(PisosEyeS, 2)

                For entity = 0 To Model1.Entities.Count - 1
                    Dim EyeScodigos() As String
                    EyeScodigos = Split(EyeS_Ent(entity), "_")
                    ' Only names with exactly one underscore take part. For example, "Col_Piso 2"
                    ' splits into "Col" and "Piso 2" and follows the "Piso 2" checkbox. Names with
                    ' no underscore or with several are left as they are.
                    If UBound(EyeScodigos) = 1 Then
                        If EyeScodigos(1) = PisosEyeS(6, VectorV).text Then
                            Me.Model1.Entities(entity).Visible = PisosEyeS(6, VectorV).Checked
                        End If
                    End If
                Next



                'Nombres de las vigas
                For valor = 0 To UBound(EyeS_Labels)
                    'Selecciona los labels de solo los pisos seleccionados
                    If InStr(EyeS_Labels(valor), PisosEyeS(6, VectorV).text) > 0 Then

                        'Esconde o muestra los nombres de las vigas
                        If InStr(EyeS_Labels(valor), "VigaExistente") > 0 And NombresDeVigasCreadasToolStripMenuItem.Checked Then
                            ' Floor checkboxes only drive a beam-name label while its name menu
                            ' item is checked. Otherwise the label keeps whatever the name toggle
                            ' set.
                            Model1.Labels(valor).Visible = PisosEyeS(6, VectorV).Checked
                        End If
                        'Esconde o muestra los nombres de los soportes
                        If InStr(EyeS_Labels(valor), "VigaSinCrear") > 0 And NombresDeVigasSinCrearToolStripMenuItem.Checked Then
                            Model1.Labels(valor).Visible = PisosEyeS(6, VectorV).Checked
                        End If

                    End If


                Next

                ' Labels (Columnas circulares)
                For counter = 0 To Model1.Labels.Count - 1
                    'Si el nombre de la columna está seleccionado
                    If CType(Model1.Labels(counter), devDept.Eyeshot.Labels.TextOnly).Text = PisosEyeS(6, VectorV).text Then
                        ' The cast expects every label to be TextOnly. Any other label type raises
                        ' an exception, which the Catch absorbs, ending the pass before the redraw
                        ' below.
                        Model1.Labels(counter).Visible = PisosEyeS(6, VectorV).Checked ' Lo hace visible o invisible
                    End If
                Next

            Next
            Me.Model1.Entities.Regen()
            Me.Model1.Invalidate()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Exportar_Click(sender As Object, e As EventArgs) Handles Exportar.Click
        Dim saveFileDialog1 As SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        saveFileDialog1.Filter = "CAD drawings (*.dwg)|*.dwg|Drawing Exchange Format (*.dxf)|*.dxf|3D PDF (*.pdf)|*.pdf"
        saveFileDialog1.AddExtension = True
        saveFileDialog1.CheckPathExists = True

        ' verify that the user clicks on the save button
        If System.Windows.Forms.DialogResult.OK = saveFileDialog1.ShowDialog() Then
            Dim writeWork As Eyeshot.Translators.WriteFileAsync = Nothing
            ' Filter indexes 1 and 2 share the Autodesk writer. The chosen file name, with the
            ' extension added from the filter, is passed to it.
            Select Case saveFileDialog1.FilterIndex
                Case 1, 2
                    writeWork = New Eyeshot.Translators.WriteAutodesk(New Eyeshot.Translators.WriteAutodeskParams(Model1), saveFileDialog1.FileName)
                Case 3
                    ' The PDF page is 595 by 842 with a 10-unit margin on each side: 10 + 575 + 10
                    ' = 595 and 10 + 822 + 10 = 842.
                    writeWork = New Eyeshot.Translators.WritePDF(New Eyeshot.Translators.WritePdfParams(Model1, New Size(595, 842), New Rectangle(10, 10, 575, 822)), saveFileDialog1.FileName)
            End Select

            ' tell Eyeshot to begin the work
            Model1.StartWork(writeWork)
        End If
    End Sub
    Private Sub SeleccionMultiple_Click(sender As Object, e As EventArgs) Handles SeleccionMultiple.Click
        ' ShowDialog is modal, so the loop below only runs after the dialog closes. It clears any
        ' selection left on the model's entities.
        MultiSelectionBeams.ShowDialog()
        For us = 0 To Model1.Entities.Count - 1
            Model1.Entities(us).Selected = False
        Next
    End Sub
    ''' <summary>
    ''' Takes any model object late-bound. It fits the view to all entities, then regenerates and
    ''' repaints so the new view shows at once.
    ''' </summary>
    Sub Zoomfit(ModelObject)
        ModelObject.ZoomFit()
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub
End Class
