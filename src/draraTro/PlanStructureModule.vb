' Keeps the structural plan's section and material tables, its typed-command input and the
' property grid for selected beams in step. The default routines fill the shared section and
' material arrays, several of whose entries hold parallel lists separated by "-", and the Get
' functions read those lists, reloading defaults when the first name is empty. DynamicInput turns
' text typed in the floating box into a command, a 3D point or a distance along an extension line,
' then raises a virtual click. LoadelementProperties fills the grid from the selected beams and
' records them in SelectedEntities. EditElementProperty must run afterwards to write the grid back
' into DisBeams and redraw each beam.
Imports System.Data.OleDb
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Module PlanStructureModule
    ''' <summary>
    ''' SelectedEntities holds strings of the form "entityPosition dataIndex": the entity's position
    ''' in MyModel1.Entities, then the beam's column in DisBeams. PointSpecified carries a typed
    ''' point only while DynamicInput's virtual click runs, and it is reset to Nothing after each
    ''' key press.
    ''' </summary>
    Public SelectedEntities As New ArrayList, VistaPlantaEstructura As Boolean, PointSpecified As Point3D
    ''' <summary>
    ''' Replaces the whole vertical-section array with a single default column section. Entry 11 is
    ''' the name list that the Get functions split on "-", so this one name becomes the only choice.
    ''' </summary>
    Public Sub DefaultColSection()
        ' ReDim without Preserve discards any sections already loaded.
        ReDim SeccionesVertEstructura(11)
        SeccionesVertEstructura(0) = "0"
        SeccionesVertEstructura(1) = "0,1"
        SeccionesVertEstructura(2) = "Concrete Rectangular"
        SeccionesVertEstructura(3) = ""
        SeccionesVertEstructura(4) = ""
        SeccionesVertEstructura(5) = "55x165"
        SeccionesVertEstructura(6) = "12,2"
        SeccionesVertEstructura(7) = "0.06,0.06,2,0.49,0.06,1,0.06,0.178,1,0.49,0.178,2,0.06,0.295,2,0.49,0.295,1,0.06,0.413,1,0.49,0.413,2,0.06,0.531,2,0.49,0.531,1,0.06,0.648,1,0.49,0.648,2,0.06,0.766,2,0.49,0.766,1,0.06,0.884,1,0.49,0.884,2,0.06,1.002,2,0.49,1.002,1,0.06,1.119,1,0.49,1.119,2,0.06,1.237,2,0.49,1.237,1,0.06,1.355,1,0.49,1.355,2,0.06,1.472,2,0.49,1.472,1,0.06,1.59,1,0.49,1.59,2,0.203,0.06,1,0.203,1.59,2,0.347,0.06,2,0.347,1.59,1"
        SeccionesVertEstructura(8) = "0.06,0.178,0.49,0.178,0.06,0.295,0.49,0.295,0.06,0.413,0.49,0.413,0.06,0.531,0.49,0.531,0.06,0.648,0.49,0.648,0.06,0.766,0.49,0.766,0.06,0.884,0.49,0.884,0.06,1.002,0.49,1.002,0.06,1.119,0.49,1.119,0.06,1.237,0.49,1.237,0.06,1.355,0.49,1.355,0.06,1.472,0.49,1.472"
        SeccionesVertEstructura(9) = "0.203,0.06,0.203,1.59,0.347,0.06,0.347,1.59"
        SeccionesVertEstructura(10) = ";1,1;E?,0.47,1.57,0.51,0.978,1.61,0.978,0,0.103333333333333,0.31,1:G?,0.47,0.275,0.178,1.375,0.228,0,0,0.47,1:G?,1.57,0.203,0.825,1.303,0.875,1,0,1.57,1:"
        SeccionesVertEstructura(11) = "Col 55x165"
    End Sub
    ''' <summary>
    ''' Resets the beam section table to one rectangular section. EditElementProperty reads entries
    ''' 1 and 2 at the same position as the name in entry 5, so "0.4" and "0.5" pair with "Bm1
    ''' 0.4x0.5".
    ''' </summary>
    Public Sub DefaultBeamSection()
        ReDim SeccionesBeamEstructura(7)
        SeccionesBeamEstructura(0) = "Rectangular"
        SeccionesBeamEstructura(1) = "0.4"
        SeccionesBeamEstructura(2) = "0.5"
        SeccionesBeamEstructura(3) = "0"
        SeccionesBeamEstructura(4) = "0"
        SeccionesBeamEstructura(5) = "Bm1 0.4x0.5"
        SeccionesBeamEstructura(6) = ""
        SeccionesBeamEstructura(7) = ""
    End Sub
    ''' <summary>
    ''' Resets the material table to one concrete material. Entry 0 is the "-" separated name list,
    ''' and entry 2 holds the value EditElementProperty copies into DisBeams row 10 for the material
    ''' at the same position.
    ''' </summary>
    Public Sub DefaultMaterials()
        ReDim MaterialesEstructura(10)
        MaterialesEstructura(0) = "fc21"
        MaterialesEstructura(1) = "Concrete"
        MaterialesEstructura(2) = "21"
        MaterialesEstructura(3) = "21"
        MaterialesEstructura(4) = "0.002"
        MaterialesEstructura(5) = "0.003"
        MaterialesEstructura(6) = "0.005"
        MaterialesEstructura(7) = "21500"
        MaterialesEstructura(8) = "0.25"
        MaterialesEstructura(9) = "0.00001"
        MaterialesEstructura(10) = "2.4"
    End Sub
    ''' <summary>
    ''' Returns a 1-based VB Collection of all column section names followed by all beam section
    ''' names, so callers get one combined list.
    ''' </summary>
    Public Function GetVerticalSections()

        Dim TempSect As New Collection
        Dim TempCol() As String

        TempCol = Split(SeccionesVertEstructura(11), "-")
        For I = 0 To UBound(TempCol)
            TempSect.Add(TempCol(I))
        Next
        TempCol = Split(SeccionesBeamEstructura(5), "-")
        For I = 0 To UBound(TempCol)
            TempSect.Add(TempCol(I))
        Next

        Return TempSect

    End Function
    ''' <summary>
    ''' Gives the name a new column defaults to. When the first name is empty, DefaultColSection
    ''' resets the whole table first, so the result is then "Col 55x165".
    ''' </summary>
    Public Function Get_FirstVerticalSection() As String
        Dim TempCol() As String

        TempCol = Split(SeccionesVertEstructura(11), "-")
        If TempCol(0) = "" Then
            DefaultColSection()
            TempCol = Split(SeccionesVertEstructura(11), "-")
        End If

        Return TempCol(0)
    End Function
    ''' <summary>
    ''' Works like GetVerticalSections, but lists only the beam section names from entry 5.
    ''' </summary>
    Public Function GetStructBeamSections()

        Dim TempSect As New Collection
        Dim TempCol() As String

        TempCol = Split(SeccionesBeamEstructura(5), "-")
        For I = 0 To UBound(TempCol)
            TempSect.Add(TempCol(I))
        Next

        Return TempSect

    End Function
    ''' <summary>
    ''' Returns the first beam section name. It reloads DefaultBeamSection when that name is empty,
    ''' which yields "Bm1 0.4x0.5".
    ''' </summary>
    Public Function Get_FirstBeamSection() As String
        Dim TempCol() As String

        TempCol = Split(SeccionesBeamEstructura(5), "-")
        If TempCol(0) = "" Then
            DefaultBeamSection()
            TempCol = Split(SeccionesBeamEstructura(5), "-")
        End If

        Return TempCol(0)
    End Function
    ''' <summary>
    ''' Lists the material names from entry 0 of the material table, one Collection item per "-"
    ''' separated name.
    ''' </summary>
    Public Function GetStructMaterials()

        Dim TempSect As New Collection
        Dim TempCol() As String

        TempCol = Split(MaterialesEstructura(0), "-")
        For I = 0 To UBound(TempCol)
            TempSect.Add(TempCol(I))
        Next

        Return TempSect

    End Function
    ''' <summary>
    ''' Returns the first material name. It falls back to DefaultMaterials, and thus to "fc21", when
    ''' that name is empty.
    ''' </summary>
    Public Function Get_FirstMaterial() As String
        Dim TempCol() As String

        TempCol = Split(MaterialesEstructura(0), "-")
        If TempCol(0) = "" Then
            DefaultMaterials()
            TempCol = Split(MaterialesEstructura(0), "-")
        End If

        Return TempCol(0)
    End Function
    ''' <summary>
    ''' Builds the list of typed commands and copies it into the floating input's Items.
    ''' DynamicInput runs a word as a command only if Items contains it, so a word left out here is
    ''' parsed as coordinates instead.
    ''' </summary>
    Public Function SetCommandCollection()
        Dim CommandCollection As New AutoCompleteStringCollection
        CommandCollection.Add("3dview")
        CommandCollection.Add("addaligneddim")
        CommandCollection.Add("addauxline")
        CommandCollection.Add("addbeam")
        CommandCollection.Add("addcolumn")
        CommandCollection.Add("addfloor")
        CommandCollection.Add("addlineardim")
        CommandCollection.Add("addplate")
        CommandCollection.Add("addwall")
        CommandCollection.Add("cancel")
        CommandCollection.Add("copy")
        CommandCollection.Add("divide")
        CommandCollection.Add("elevationview")
        CommandCollection.Add("erase")
        CommandCollection.Add("extend")
        CommandCollection.Add("hidelayerselection")
        CommandCollection.Add("hideselection")
        CommandCollection.Add("horizontalsections")
        CommandCollection.Add("invertselection")
        CommandCollection.Add("isolatelayerselection")
        CommandCollection.Add("join")
        CommandCollection.Add("levels")
        CommandCollection.Add("materials")
        CommandCollection.Add("measure")
        CommandCollection.Add("mirror")
        CommandCollection.Add("move")
        CommandCollection.Add("planview")
        CommandCollection.Add("selectbybox")
        CommandCollection.Add("selectbypick")
        CommandCollection.Add("showall")
        CommandCollection.Add("showselection")
        CommandCollection.Add("steelsections")
        CommandCollection.Add("trim")
        CommandCollection.Add("verticalsections")

        ' Clearing first keeps repeated calls from adding each command twice.
        FormularioPpal.DynamicControl.Items.Clear()

        For Each Cmmnd In CommandCollection
            FormularioPpal.DynamicControl.Items.Add(Cmmnd)
        Next

        Return CommandCollection
    End Function
    ''' <summary>
    ''' Key handler for the floating input box. Space or Enter submits the text: it is echoed to
    ''' Consola, then run as a command, read as coordinates, or read as a distance along the active
    ''' extension line. Escape only closes the box.
    ''' </summary>
    Sub DynamicInput(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = " "c Or (e.KeyChar = Chr(13) And Not FormularioPpal.DynamicControl Is Nothing) Then
            FormularioPpal.Consola.AppendText(ControlChars.NewLine)
            FormularioPpal.Consola.AppendText(FormularioPpal.DynamicControl.Text + ControlChars.NewLine)

            ' Empty text runs nothing, but the box is still closed at Finish_DynamicInput.
            If FormularioPpal.DynamicControl.Text = "" Then

            ElseIf FormularioPpal.DynamicControl.Items.Contains(FormularioPpal.DynamicControl.Text) Then
                ' The command reaches RibbonStruc_Comand through the sender's Name, which is
                ' "RibbonStruc" plus the typed word; for example, "move" gives "RibbonStrucmove".
                Dim ButtonNameStruc As New Button
                ButtonNameStruc.Name = "RibbonStruc" & FormularioPpal.DynamicControl.Text
                FormularioPpal.RibbonStruc_Comand(ButtonNameStruc, System.EventArgs.Empty)
            Else
                Dim TempCoord() As String
                TempCoord = Split(FormularioPpal.DynamicControl.Text, ",")
                ' Two or more comma-separated parts mean coordinates. A single non-numeric part
                ' aborts the whole entry through the GoTo, so nothing is clicked.
                If UBound(TempCoord) > 0 Then
                    For A = 0 To UBound(TempCoord)
                        If Not IsNumeric(TempCoord(A)) Then
                            GoTo Finish_DynamicInput
                        End If
                    Next


                    ' Input of the form x,y gets z = 0, so "3,4" becomes (3, 4, 0).
                    If UBound(TempCoord) = 1 Then
                        ReDim Preserve TempCoord(2)
                        TempCoord(2) = 0
                    End If

                    PointSpecified = New Point3D(CDbl(TempCoord(0)), CDbl(TempCoord(1)), CDbl(TempCoord(2)))
                    ' The cursor is moved to the input box's Location and the model's virtual left
                    ' click is raised while PointSpecified still holds the typed point.
                    Cursor.Position = New System.Drawing.Point(FormularioPpal.DynamicControl.Location.X, FormularioPpal.DynamicControl.Location.Y)
                    FormularioPpal.MyModel1.VirtualLeftClick()

                ElseIf UBound(TempCoord) = 0 AndAlso IsNumeric(TempCoord(0)) AndAlso CDbl(TempCoord(0)) > 0 And ExtensionLineIndex <> 0 And FormularioPpal.TS_Extension.Checked = True Then

                    ' A single positive number is a distance measured from the base point in row 2
                    ' of ExtensionLines, along the line in row ExtensionLineIndex - 1. Column 0 of
                    ' that row is read as the slope and column 1 as the intercept.
                    Dim Xe, Ye As Double, a1, b1, c1, d1, e1 As Double
                    ' A slope beyond ±9999999 is handled as a vertical line: x stays at the base
                    ' point, and the distance is added to y for a large negative slope or
                    ' subtracted for a large positive one.
                    If ExtensionLines(ExtensionLineIndex - 1, 0) > 9999999 Or ExtensionLines(ExtensionLineIndex - 1, 0) < -9999999 Then
                        Xe = ExtensionLines(2, 0)
                        If ExtensionLines(ExtensionLineIndex - 1, 0) < -9999999 Then
                            Ye = ExtensionLines(2, 1) + CDbl(TempCoord(0))
                        Else
                            Ye = ExtensionLines(2, 1) - CDbl(TempCoord(0))
                        End If
                    Else
                        ' Otherwise the point is where y = c1·x + b1 meets the circle of radius a1
                        ' around (d1, e1), found from (1 + c1²)x² + 2(c1(b1 − e1) − d1)x + d1² +
                        ' (b1 − e1)² − a1² = 0. For example, c1 = 2, b1 = 1, base (0, 1) and a1 =
                        ' √5 give a discriminant of 25. The minus root then gives x = −5/5 = −1, y
                        ' = −1, and the plus root gives x = 1, y = 3.
                        a1 = CDbl(TempCoord(0))
                        b1 = ExtensionLines(ExtensionLineIndex - 1, 1)
                        c1 = ExtensionLines(ExtensionLineIndex - 1, 0)
                        d1 = ExtensionLines(2, 0)
                        e1 = ExtensionLines(2, 1)
                        If d1 > ExtensionLines(2, 0) Then
                            Xe = ((-d1 ^ 2 * c1 ^ 2 - 2 * d1 * b1 * c1 + 2 * d1 * e1 * c1 - b1 ^ 2 + 2 * b1 * e1 - e1 ^ 2 + a1 ^ 2 * c1 ^ 2 + a1 ^ 2) ^ 0.5 + d1 - b1 * c1 + e1 * c1) / (c1 ^ 2 + 1)
                        Else
                            ' Because the denominator is positive, the minus square root gives the
                            ' intersection with the smaller x.
                            Xe = (-(-d1 ^ 2 * c1 ^ 2 - 2 * d1 * b1 * c1 + 2 * d1 * e1 * c1 - b1 ^ 2 + 2 * b1 * e1 - e1 ^ 2 + a1 ^ 2 * c1 ^ 2 + a1 ^ 2) ^ 0.5 + d1 - b1 * c1 + e1 * c1) / (c1 ^ 2 + 1)
                        End If
                        Ye = c1 * Xe + b1
                    End If

                    PointSpecified = New Point3D(Xe, Ye, 0)
                    Cursor.Position = New System.Drawing.Point(FormularioPpal.DynamicControl.Location.X, FormularioPpal.DynamicControl.Location.Y)
                    FormularioPpal.MyModel1.VirtualLeftClick()
                End If
            End If
' Every submit reaches this label, including one with invalid coordinates, so the floating box is
' removed and focus returns to the model.
Finish_DynamicInput:
            FormularioPpal.FloatTextCommand("Quitar", "")
            FormularioPpal.MyModel1.Focus()
        End If
        ' Escape cancels typing without echoing or running anything.
        If e.KeyChar = Chr(27) Then
            FormularioPpal.FloatTextCommand("Quitar", "")
            FormularioPpal.MyModel1.Focus()
        End If
        ' This runs on every key press, so a typed point never outlives the click it was sent
        ' with.
        PointSpecified = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds SelectedEntities and the property grid from the selected entities. Each beam's
    ''' fields come from its DisBeams column, whose index is taken from XData(0).
    ''' EditElementProperty later treats the "*VBLE*" marker as "leave this field unchanged".
    ''' </summary>
    Public Sub LoadelementProperties()
        Dim EmptyPropertyGridObject As Object = New EmptyObject
        Dim SelElementProperty As New StructuralComponent
        Dim SelectedCount As Long = 0, EntityPosition As Long = 0
        ' Nothing is loaded while a line is being drawn, so the grid keeps its current object.
        If FormularioPpal.MyModel1.drawingLine Then
            Exit Sub
        End If

        SelectedEntities.Clear()
        ' The grid is blanked first so that it stays empty when no beam is selected.
        FormularioPpal.PropertyGrid_Struct.SelectedObject = EmptyPropertyGridObject

        ' EntityPosition counts every entity, selected or not, so it equals the entity's index in
        ' MyModel1.Entities. EditElementProperty uses that index to find the drawing to replace.
        For Each entity As devDept.Eyeshot.Entities.Entity In FormularioPpal.MyModel1.Entities

            If entity.Selected Then

                If Not entity.XData Is Nothing Then
                    ' XData(1) names the element kind and XData(0) its column in DisBeams;
                    ' EditElementProperty passes the same pair to DrawBeamInPlan under codes 1001
                    ' and 1000.
                    If entity.XData(1).Value = "Beam" Then

                        SelectedEntities.Add(EntityPosition & " " & entity.XData(0).Value)
                        ' This tells EditElementProperty to apply the grid as beam data.
                        ElementoAgregando_Editando = "Beam"
                        Dim TempCol() As String
                        ' DisBeams row 6 holds "section-material", so item 0 is the section name
                        ' and item 1 the material name.
                        TempCol = Split(DisBeams(6, entity.XData(0).Value), "-")
                        ' SelectedCount counts every selected entity, not only beams. The first selected
                        ' entity fills the grid; later beams go to the branch below, which
                        ' replaces any differing field with "*VBLE*".
                        If SelectedCount = 0 Then
                            SelElementProperty.Name_Of_Element = DisBeams(1, entity.XData(0).Value)
                            SelElementProperty.Type_Of_Element = StructuralComponent.Element.Beam
                            SelElementProperty.Material = TempCol(1)
                            SelElementProperty.Section = TempCol(0)
                            SelElementProperty.Rotation = 0
                            Dim TempCol1() As String
                            ' Row 11 holds six ":" fields: extensions 1 to 4, then offsets 1 and
                            ' 2.
                            TempCol1 = Split(DisBeams(11, entity.XData(0).Value), ":")
                            ' A value without ":" is replaced by six zeros and written back to
                            ' DisBeams, so merely selecting a beam normalizes its data.
                            If UBound(TempCol1) = 0 Then
                                DisBeams(11, entity.XData(0).Value) = "0:0:0:0:0:0"
                                TempCol1 = Split(DisBeams(11, entity.XData(0).Value), ":")
                            End If
                            SelElementProperty.Offset1 = TempCol1(4)
                            SelElementProperty.Offset2 = TempCol1(5)
                            SelElementProperty.ExtensionEnd1 = TempCol1(0)
                            SelElementProperty.ExtensionEnd2 = TempCol1(1)
                            SelElementProperty.ExtensionEnd3 = TempCol1(2)
                            SelElementProperty.ExtensionEnd4 = TempCol1(3)

                            Dim DisBeamTemp() As String
                            ' Row 0 holds four ":" fields: tapers 1 and 2, then their lengths. A
                            ' value without ":" is reset to zeros and written back in the same
                            ' way.
                            DisBeamTemp = Split(DisBeams(0, entity.XData(0).Value), ":")

                            If UBound(DisBeamTemp) = 0 Then
                                DisBeams(0, entity.XData(0).Value) = "0:0:0:0"
                                DisBeamTemp = Split(DisBeams(0, entity.XData(0).Value), ":")
                            End If
                            SelElementProperty.Taper1 = DisBeamTemp(0)
                            SelElementProperty.Taper2 = DisBeamTemp(1)
                            SelElementProperty.Taperlenght1 = DisBeamTemp(2)
                            SelElementProperty.Taperlenght2 = DisBeamTemp(3)
                            SelElementProperty.Index = entity.XData(0).Value


                            ' Rows 20 to 25 hold the start and end coordinates X1, Y1, Z1, X2, Y2
                            ' and Z2.
                            SelElementProperty.X1 = DisBeams(20, entity.XData(0).Value)
                            SelElementProperty.Y1 = DisBeams(21, entity.XData(0).Value)
                            SelElementProperty.Z1 = DisBeams(22, entity.XData(0).Value)
                            SelElementProperty.X2 = DisBeams(23, entity.XData(0).Value)
                            SelElementProperty.Y2 = DisBeams(24, entity.XData(0).Value)
                            SelElementProperty.Z2 = DisBeams(25, entity.XData(0).Value)

                        Else
                            ' If the first selection did not fill the grid as a beam, the kinds
                            ' are mixed. The Sub stops here, so SelectedEntities keeps only the
                            ' entries added so far.
                            If CBool(SelElementProperty.Type_Of_Element <> StructuralComponent.Element.Beam) Then
                                MsgBox("Se han seleccionado diferentes tipos de elementos, por favor, seleccione solo un tipo de elemento para continuar", MsgBoxStyle.Exclamation)
                                Exit Sub
                            End If
                            ' Name and Index are set to the marker without any comparison. A
                            ' "*VBLE*" name also makes EditElementProperty skip its duplicate-name
                            ' check.
                            SelElementProperty.Name_Of_Element = "*VBLE*"

                            If CBool(SelElementProperty.Material <> TempCol(1)) Then
                                SelElementProperty.Material = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.Section <> TempCol(0)) Then
                                SelElementProperty.Section = "*VBLE*"
                            End If

                            Dim TempCol1() As String
                            TempCol1 = Split(DisBeams(11, entity.XData(0).Value), ":")
                            If UBound(TempCol1) = 0 Then
                                DisBeams(11, entity.XData(0).Value) = "0:0:0:0:0:0"
                                TempCol1 = Split(DisBeams(11, entity.XData(0).Value), ":")
                            End If

                            If CBool(SelElementProperty.Offset1 <> TempCol1(4)) Then
                                SelElementProperty.Offset1 = "*VBLE*"
                            End If
                            If CBool(SelElementProperty.Offset2 <> TempCol1(5)) Then
                                SelElementProperty.Offset2 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.ExtensionEnd1 <> TempCol1(0)) Then
                                SelElementProperty.ExtensionEnd1 = "*VBLE*"
                            End If
                            If CBool(SelElementProperty.ExtensionEnd2 <> TempCol1(1)) Then
                                SelElementProperty.ExtensionEnd2 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.ExtensionEnd3 <> TempCol1(2)) Then
                                SelElementProperty.ExtensionEnd3 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.ExtensionEnd4 <> TempCol1(3)) Then
                                SelElementProperty.ExtensionEnd4 = "*VBLE*"
                            End If

                            SelElementProperty.Index = "*VBLE*"

                            If CBool(SelElementProperty.X1 <> DisBeams(20, entity.XData(0).Value)) Then
                                SelElementProperty.X1 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.Y1 <> DisBeams(21, entity.XData(0).Value)) Then
                                SelElementProperty.Y1 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.Z1 <> DisBeams(22, entity.XData(0).Value)) Then
                                SelElementProperty.Z1 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.X2 <> DisBeams(23, entity.XData(0).Value)) Then
                                SelElementProperty.X2 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.Y2 <> DisBeams(24, entity.XData(0).Value)) Then
                                SelElementProperty.Y2 = "*VBLE*"
                            End If

                            If CBool(SelElementProperty.Z2 <> DisBeams(25, entity.XData(0).Value)) Then
                                SelElementProperty.Z2 = "*VBLE*"
                            End If

                        End If
                        ' The grid is assigned after each beam so that it shows the merged values.
                        FormularioPpal.PropertyGrid_Struct.SelectedObject = SelElementProperty
                    ElseIf entity.XData(1).Value = "Column" Then
                    End If
                End If
                SelectedCount += 1
            End If
            EntityPosition += 1
        Next

    End Sub
    ''' <summary>
    ''' Writes the grid back to every selected beam and redraws it. A grid field equal to "*VBLE*"
    ''' leaves that beam's stored value as is. Section and material names are looked up in the
    ''' shared tables to refresh the sizes and the material value stored with the beam.
    ''' </summary>
    Public Sub EditElementProperty()
        If FormularioPpal.MyModel1.drawingLine Then
            Exit Sub
        End If
        Dim TempList2 As New ArrayList
        ' Before writing, the selection is widened to every entity drawn for the same beams, so
        ' all of their drawings get redrawn.
        If ElementoAgregando_Editando = "Beam" Then
            CheckIfElementsInBeamsAreCompleted()
        End If
        For Each element In SelectedEntities
            Dim TempCol() As String
            Dim TempCol2() As String


            If ElementoAgregando_Editando = "Beam" Then
                ' Item 0 is the entity position and item 1 the DisBeams column.
                TempCol = Split(element, " ")
                Dim PropertyGridSelElement As StructuralComponent
                PropertyGridSelElement = FormularioPpal.PropertyGrid_Struct.SelectedObject
                ' Rejects a name already used by another column, with the grid's Index identifying
                ' the beam itself. The check is skipped for a multiple selection, whose name is
                ' "*VBLE*". Exit Sub leaves any beams handled earlier in this loop already
                ' changed.
                For I = 0 To UBound(DisBeams, 2)

                    If CBool(PropertyGridSelElement.Name_Of_Element = "*VBLE*") Then
                        Exit For
                    End If

                    If CBool((DisBeams(1, I) = PropertyGridSelElement.Name_Of_Element) And Not (I = PropertyGridSelElement.Index)) Then
                        MsgBox("Nombre de elemento repetido!", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If

                Next

                TempCol2 = Split(DisBeams(0, TempCol(1)), ":")

                If UBound(TempCol2) = 0 Then
                    DisBeams(0, TempCol(1)) = "0:0:0:0"
                    TempCol2 = Split(DisBeams(0, TempCol(1)), ":")
                End If

                If CBool(PropertyGridSelElement.Taper1 <> "*VBLE*") Then
                    TempCol2(0) = PropertyGridSelElement.Taper1
                End If
                If CBool(PropertyGridSelElement.Taper2 <> "*VBLE*") Then
                    TempCol2(1) = PropertyGridSelElement.Taper2
                End If
                If CBool(PropertyGridSelElement.Taperlenght1 <> "*VBLE*") Then
                    TempCol2(2) = PropertyGridSelElement.Taperlenght1
                End If
                If CBool(PropertyGridSelElement.Taperlenght2 <> "*VBLE*") Then
                    TempCol2(3) = PropertyGridSelElement.Taperlenght2
                End If

                ' The field is rebuilt as "taper1:taper2:length1:length2", keeping the old values
                ' of fields left as "*VBLE*".
                DisBeams(0, TempCol(1)) = TempCol2(0) & ":" & TempCol2(1) & ":" & TempCol2(2) & ":" & TempCol2(3)

                If CBool(PropertyGridSelElement.Name_Of_Element <> "*VBLE*") Then
                    DisBeams(1, TempCol(1)) = PropertyGridSelElement.Name_Of_Element
                End If

                Dim TempCol3() As String
                Dim TempCol4() As String
                ' Entries 1 and 2 of the beam section table are read at the same position A as the
                ' matching name in entry 5. With the defaults, "Bm1 0.4x0.5" sets rows 5 and 9 to
                ' 0.4 and 0.5. A name that is not found leaves both rows and the section part of
                ' row 6 unchanged.
                TempCol3 = Split(SeccionesBeamEstructura(5), "-")
                TempCol4 = Split(DisBeams(6, TempCol(1)), "-")
                For A = 0 To UBound(TempCol3)
                    If CBool(PropertyGridSelElement.Section = TempCol3(A) And PropertyGridSelElement.Section <> "*VBLE*") Then
                        Dim TempBeamSize() As String
                        TempBeamSize = Split(SeccionesBeamEstructura(1), "-")
                        DisBeams(5, TempCol(1)) = TempBeamSize(A)
                        TempBeamSize = Split(SeccionesBeamEstructura(2), "-")
                        TempCol4(0) = TempCol3(A)
                        DisBeams(9, TempCol(1)) = TempBeamSize(A)
                        Exit For
                    End If
                Next

                ' A matching material name copies the value at the same position in entry 2 of the
                ' material table into row 10; for example, "fc21" gives "21".
                TempCol3 = Split(MaterialesEstructura(0), "-")
                For A = 0 To UBound(TempCol3)
                    If CBool(PropertyGridSelElement.Material = TempCol3(A) And PropertyGridSelElement.Material <> "*VBLE*") Then
                        Dim Dim1MatPlate() As String
                        Dim Dim2MatPlate() As String
                        Dim Dim3MatPlate() As String
                        Dim1MatPlate = Split(MaterialesEstructura(1), "-")
                        Dim2MatPlate = Split(MaterialesEstructura(2), "-")
                        TempCol4(1) = TempCol3(A)
                        DisBeams(10, TempCol(1)) = Dim2MatPlate(A)
                        Exit For
                    End If
                Next
                ' Row 6 is rebuilt as "section-material" in the order LoadelementProperties splits
                ' it.
                DisBeams(6, TempCol(1)) = TempCol4(0) & "-" & TempCol4(1)

                Dim TempCol1() As String
                TempCol1 = Split(DisBeams(11, TempCol(1)), ":")
                If UBound(TempCol1) = 0 Then
                    DisBeams(11, TempCol(1)) = "0:0:0:0:0:0"
                    TempCol1 = Split(DisBeams(11, TempCol(1)), ":")
                End If

                If CBool(PropertyGridSelElement.Offset1 <> "*VBLE*") Then
                    TempCol1(4) = PropertyGridSelElement.Offset1
                End If
                If CBool(PropertyGridSelElement.Offset2 <> "*VBLE*") Then
                    TempCol1(5) = PropertyGridSelElement.Offset2
                End If

                If CBool(PropertyGridSelElement.ExtensionEnd1 <> "*VBLE*") Then
                    TempCol1(0) = PropertyGridSelElement.ExtensionEnd1
                End If
                If CBool(PropertyGridSelElement.ExtensionEnd2 <> "*VBLE*") Then
                    TempCol1(1) = PropertyGridSelElement.ExtensionEnd2
                End If

                If CBool(PropertyGridSelElement.ExtensionEnd3 <> "*VBLE*") Then
                    TempCol1(2) = PropertyGridSelElement.ExtensionEnd3
                End If

                If CBool(PropertyGridSelElement.ExtensionEnd4 <> "*VBLE*") Then
                    TempCol1(3) = PropertyGridSelElement.ExtensionEnd4
                End If

                ' The field is rebuilt in the order LoadelementProperties reads it: extensions 1
                ' to 4, then offsets 1 and 2.
                DisBeams(11, TempCol(1)) = TempCol1(0) & ":" & TempCol1(1) & ":" & TempCol1(2) & ":" & TempCol1(3) & ":" & TempCol1(4) & ":" & TempCol1(5)



                If CBool(PropertyGridSelElement.X1 <> "*VBLE*") Then
                    DisBeams(20, TempCol(1)) = PropertyGridSelElement.X1
                End If

                If CBool(PropertyGridSelElement.Y1 <> "*VBLE*") Then
                    DisBeams(21, TempCol(1)) = PropertyGridSelElement.Y1
                End If

                If CBool(PropertyGridSelElement.Z1 <> "*VBLE*") Then
                    DisBeams(22, TempCol(1)) = PropertyGridSelElement.Z1
                End If

                If CBool(PropertyGridSelElement.X2 <> "*VBLE*") Then
                    DisBeams(23, TempCol(1)) = PropertyGridSelElement.X2
                End If

                If CBool(PropertyGridSelElement.Y2 <> "*VBLE*") Then
                    DisBeams(24, TempCol(1)) = PropertyGridSelElement.Y2
                End If

                If CBool(PropertyGridSelElement.Z2 <> "*VBLE*") Then
                    DisBeams(25, TempCol(1)) = PropertyGridSelElement.Z2
                End If
                Dim DistanceBeam As Decimal
                ' The length is recomputed from the endpoints, which may have just been edited.
                DistanceBeam = ((DisBeams(20, TempCol(1)) - DisBeams(23, TempCol(1))) ^ 2 + (DisBeams(21, TempCol(1)) - DisBeams(24, TempCol(1))) ^ 2 + (DisBeams(22, TempCol(1)) - DisBeams(25, TempCol(1))) ^ 2) ^ 0.5
                ' Row 7 is shifted by the change in length before row 3 takes the new length. For
                ' example, row 3 = 5, new length 6 and row 7 = 10 give row 7 = 11. Swapping these
                ' two lines would add a change of zero.
                DisBeams(7, TempCol(1)) = DisBeams(7, TempCol(1)) + DistanceBeam - DisBeams(3, TempCol(1))
                DisBeams(3, TempCol(1)) = DistanceBeam

                ' A Line entity is redrawn through DrawFrameElements, which is given the beam
                ' column and the entity position TempCol(0).
                If TypeOf FormularioPpal.MyModel1.Entities(TempCol(0)) Is devDept.Eyeshot.Entities.Line Then
                    SolidView.DrawFrameElements(FormularioPpal.MyModel1, TempCol(1), -2, "0", "0", TempCol(0))
                End If
                ' Hatch drawings are redrawn only when TipoVistaStruc is "Z".
                If TipoVistaStruc = "Z" Then

                    If TypeOf FormularioPpal.MyModel1.Entities(TempCol(0)) Is devDept.Eyeshot.Translators.HatchRegion Then

                        ' Computes the plan angle of the beam from its start (rows 20, 21) to its
                        ' end (rows 23, 24), with coordinates rounded to 3 decimals. Adding
                        ' 0.00012 to dx avoids dividing by zero for a beam along y. Abs yields 0
                        ' to 90 degrees before the quadrant tests below.
                        Dim TempAngleDiv As Double = Math.Abs(Math.Atan(((Math.Round(CDbl(DisBeams(24, TempCol(1))), 3) - Math.Round(CDbl(DisBeams(21, TempCol(1))), 3)) / (Math.Round(CDbl(DisBeams(23, TempCol(1))), 3) - Math.Round(CDbl(DisBeams(20, TempCol(1))), 3) + 0.00012))) * 180 / Math.PI)

                        ' The quadrant tests map the angle onto 0 to 360 degrees. For example,
                        ' with start (0, 0) and end (−1, 1), Abs gives about 45; dx < 0 and dy >
                        ' 0, so the angle becomes 180 − 45 = 135 degrees.
                        If ((DisBeams(23, TempCol(1)) - DisBeams(20, TempCol(1)) >= 0 And DisBeams(24, TempCol(1)) - DisBeams(21, TempCol(1)) >= 0)) Then
                            TempAngleDiv = TempAngleDiv
                        ElseIf ((DisBeams(23, TempCol(1)) - DisBeams(20, TempCol(1)) < 0) And DisBeams(24, TempCol(1)) - DisBeams(21, TempCol(1)) > 0) Then
                            TempAngleDiv = 180 - TempAngleDiv
                        ElseIf ((DisBeams(23, TempCol(1)) - DisBeams(20, TempCol(1)) <= 0) And DisBeams(24, TempCol(1)) - DisBeams(21, TempCol(1)) <= 0) Then
                            TempAngleDiv += 180
                        ElseIf ((DisBeams(23, TempCol(1)) - DisBeams(20, TempCol(1)) > 0) And DisBeams(24, TempCol(1)) - DisBeams(21, TempCol(1)) <= 0) Then
                            TempAngleDiv = 360 - TempAngleDiv
                        End If
                        TempAngleDiv = TempAngleDiv * Math.PI / 180

                        Dim ExtraBeam1 As New List(Of KeyValuePair(Of Short, Object))
                        ' Codes 1000 and 1001 carry the beam column and "Beam", the same pair of
                        ' values LoadelementProperties reads from XData(0) and XData(1).
                        Call ExtraBeam1.Add(New KeyValuePair(Of Short, Object)(1000, TempCol(1)))
                        Call ExtraBeam1.Add(New KeyValuePair(Of Short, Object)(1001, "Beam"))

                        SolidView.DrawBeamInPlan(FormularioPpal.MyModel1, "", DisBeams(3, TempCol(1)), DisBeams(5, TempCol(1)), DisBeams(1, TempCol(1)), TempAngleDiv, DisBeams(20, TempCol(1)), DisBeams(21, TempCol(1)), 0.0000001, ExtraBeam1, TempCol1, TempCol(0))
                    End If
                Else
                End If

            End If


        Next

        ' A single redraw happens after all beams are updated.
        FormularioPpal.MyModel1.Invalidate()

    End Sub
    ''' <summary>
    ''' Widens SelectedEntities so that every Beam entity whose XData(0) matches a selected beam
    ''' column is listed, such as both a line and a hatch region drawn for one beam. A copy is
    ''' extended and then swapped in, because the list being enumerated cannot change inside its For
    ''' Each.
    ''' </summary>
    Sub CheckIfElementsInBeamsAreCompleted()
        Dim TempCol As String()
        Dim EntityPosition As Long = 0

        Dim TempListSelEntites2 As New ArrayList
        For Each PrevSelEnt In SelectedEntities
            TempListSelEntites2.Add(PrevSelEnt)
        Next

        For Each element In SelectedEntities

            TempCol = Split(element, " ")

            ' The counter is reset for each element so that it again equals the index in
            ' MyModel1.Entities.
            EntityPosition = 0
            For Each Entity1 As devDept.Eyeshot.Entities.Entity In FormularioPpal.MyModel1.Entities
                If Not Entity1.XData Is Nothing Then
                    If Entity1.XData(1).Value = "Beam" And Entity1.XData(0).Value = TempCol(1) Then
                        ' Entries are compared as "position column" strings, so an entity that is
                        ' already selected is not added twice.
                        If Not TempListSelEntites2.Contains(EntityPosition & " " & TempCol(1)) Then
                            TempListSelEntites2.Add(EntityPosition & " " & TempCol(1))
                        End If
                    End If
                End If
                EntityPosition += 1
            Next

        Next
        SelectedEntities = TempListSelEntites2
    End Sub
End Module
