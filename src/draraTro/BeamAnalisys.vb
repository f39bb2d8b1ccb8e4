' Builds and solves a continuous-beam finite element model from the span table in
' FormularioPpal.BeamGeomDG, then plots and exports the results. On Shown the form fills DG1
' (per-span loads, length, section sizes and modulus), DG2 (point loads, one row per element) and
' DG3 (load-combination factors), then solves an unloaded model. Run cleans the grids and calls
' DefineVertices, which creates the shared mesh fm with its nodes, restraints and support symbols.
' It then calls CrearElementos, which attaches loaded Beam2D elements to that mesh, and starts a
' background DirectSolver. Simulation1_WorkCompleted and plotTypeComboBox_SelectedIndexChanged
' draw the results. Exportar steps through the combinations and stores envelopes of moment and
' shear in Av_Beams.
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports devDept.Graphics

Public Class BeamAnalisys
    ''' <summary>
    ''' Shared mesh that DefineVertices replaces on every build; the plot handlers,
    ''' NumericResultsForm and Exportar all read it, and it is first assigned during
    ''' BeamAnalisys_Shown.
    ''' </summary>
    Public Shared fm As FemMesh
    Private Sub BeamAnalisys_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The geometry grid holds spans in odd columns, with a column before, between and after
        ' them, so (ColumnCount - 1) / 2 gives the span count; 7 columns give 3 spans, and each
        ' span is later split into 10 elements.
        Dim nap As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        Dim Tramo As Integer = 1
        ' DG2 gets one row per element, 10 per span, and DG3 starts with five combination rows,
        ' which RemoveCombo_Click keeps as the minimum.
        DG1.RowCount = nap
        DG2.RowCount = nap * 10
        DG3.RowCount = 5
        ' The DG1 load headers pair IDUnits(3) with IDUnits(0) as a per-length load, while the DG2
        ' headers use IDUnits(3) alone for point loads.
        DG1.Columns.Item(1).HeaderText = "Carga muerta " & IDUnits(3) & "/" & IDUnits(0)
        DG1.Columns.Item(2).HeaderText = "Carga viva " & IDUnits(3) & "/" & IDUnits(0)
        DG2.Columns.Item(1).HeaderText = "Carga muerta " & IDUnits(3)
        DG2.Columns.Item(2).HeaderText = "Carga viva " & IDUnits(3)

        ' Setcombos runs after DG3.RowCount is set, so the combination list gets one entry per DG3
        ' row.
        Setcombos()
        Dim col As Integer = 1
        For ct As Integer = 0 To nap - 1
            DG1.Rows(ct).Cells(0).Value = ct + 1
            DG1.Rows(ct).Cells(1).Value = 0
            DG1.Rows(ct).Cells(2).Value = 0
            Try
                ' Span length is the span column plus half of each neighbouring column, divided by
                ' IDUnitsConv(0); cells of 4, 0.3 and 0.3 give 4 + 0.15 + 0.15 = 4.3 before
                ' conversion. An empty or non-numeric cell throws InvalidCastException and leaves
                ' the rest of this row's cells blank.
                DG1.Rows(ct).Cells(3).Value = (FormularioPpal.BeamGeomDG.Rows(0).Cells(col).Value + FormularioPpal.BeamGeomDG.Rows(0).Cells(col - 1).Value / 2 + FormularioPpal.BeamGeomDG.Rows(0).Cells(col + 1).Value / 2) / IDUnitsConv(0)
                DG1.Rows(ct).Cells(4).Value = FormularioPpal.BeamGeomDG.Rows(1).Cells(col).Value / IDUnitsConv(9)
                DG1.Rows(ct).Cells(5).Value = FormularioPpal.BeamGeomDG.Rows(2).Cells(col).Value / IDUnitsConv(9)
                ' Cell 6 is the Young's modulus later given to the elements: C1 * x ^ C2 + C3,
                ' times 1,000,000, with x taken from geometry row 5 divided by IDUnitsConv(5). For
                ' example, C1 = 1, C2 = 0.5, C3 = 0 and x = 25 give 5,000,000.
                DG1.Rows(ct).Cells(6).Value = (Settings.C1UD.Value * ((FormularioPpal.BeamGeomDG.Rows(5).Cells(col).Value / IDUnitsConv(5)) ^ Settings.C2UD.Value) + Settings.C3UD.Value) * 1000000
            Catch ex As InvalidCastException
                ' Cells left empty here are reported by the checks below.
            End Try
            ' Cells 3 to 6 must be numeric and greater than zero. The first failure shows one
            ' message (materials for cell 6, geometry for the others), closes the form and stops
            ' the setup.
            For col2 As Integer = 3 To 6
                If Not IsNumeric(DG1.Rows(ct).Cells(col2).Value) Then
                    If col2 = 6 Then
                        MsgBox("Materiales no válidos", MsgBoxStyle.Critical)
                    Else
                        MsgBox("Geometría no válida", MsgBoxStyle.Critical)
                    End If
                    Me.Close()
                    Exit Sub
                End If
                If DG1.Rows(ct).Cells(col2).Value <= 0 Then
                    If col2 = 6 Then
                        MsgBox("Materiales no válidos", MsgBoxStyle.Critical)
                    Else
                        MsgBox("Geometría no válida", MsgBoxStyle.Critical)
                    End If
                    Me.Close()
                    Exit Sub
                End If
            Next
            ' Step over the column between spans to reach the next span column.
            col += 2
        Next
        ' DG2 row ct is the element between nodes ct and ct+1, and Tramo tracks its span,
        ' advancing after rows 9, 19, 29 and so on. With 2 spans, rows 0-9 show span 1's length /
        ' 10 and rows 10-19 show span 2's.
        For ct As Integer = 0 To nap * 10 - 1
            ' The element length shown is converted back by multiplying by IDUnitsConv(0) and is
            ' rounded to 3 decimals.
            DG2.Rows(ct).Cells(0).Value = (ct & "-" & ct + 1 & " L=" & Math.Round(DG1.Rows(Tramo - 1).Cells(3).Value / 10 * IDUnitsConv(0), 3) & " " & IDUnits(0))
            For col2 As Integer = 1 To 3
                ' Dead point load, live point load and load position along the element all start
                ' at zero.
                DG2.Rows(ct).Cells(col2).Value = 0
            Next
            If ct = 9 + (Tramo - 1) * 10 Then
                Tramo += 1
            End If
        Next
        For ct As Integer = 0 To 4
            DG3.Rows(ct).Cells(0).Value = ct + 1
        Next
        ' The default combinations, as (dead factor, live factor), are (1.4, 0), (1.2, 1.6), (1,
        ' 0), (0, 1) and (1, 1); CrearElementos reads column 1 as the dead-load factor and column
        ' 2 as the live-load factor.
        DG3.Rows(0).Cells(1).Value = 1.4
        DG3.Rows(0).Cells(2).Value = 0
        DG3.Rows(1).Cells(1).Value = 1.2
        DG3.Rows(1).Cells(2).Value = 1.6
        DG3.Rows(2).Cells(1).Value = 1
        DG3.Rows(2).Cells(2).Value = 0
        DG3.Rows(3).Cells(1).Value = 0
        DG3.Rows(3).Cells(2).Value = 1
        DG3.Rows(4).Cells(1).Value = 1
        DG3.Rows(4).Cells(2).Value = 1

        Simulation1.Legends(0).Visible = False

        ' DefaultParam clears the scene, so the mesh and the support lines are built on an empty
        ' viewport.
        DefaultParam()

        Dim nap1 As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        Dim inode As Integer = 11 + (nap1 - 1) * 10
        ' The first model uses combination 0 with every load still zero, so this solve shows the
        ' beam without load.
        DefineVertices()
        CrearElementos(0)

        ' StartWork solves in the background; the results come back through
        ' Simulation1_WorkCompleted.
        Dim solver As DirectSolver = New DirectSolver(fm)
        Simulation1.StartWork(solver)

        Simulation1.SetView(viewType.Top, True, Simulation1.AnimateCamera)
        Simulation1.Invalidate()

        Simulation1.SetView(viewType.Top, True, Simulation1.AnimateCamera)
        fm.PlotMode = FemMesh.plotType.None
        Simulation1.Legends(0).Visible = False
        Simulation1.ZoomFit()
        ' Update the whole bounding box with the bounding box of the vertices and entities
        Simulation1.Entities.UpdateBoundingBox()
        ' Redraw view
        Simulation1.Invalidate()

        ' Only "Sin deformar" is listed here, so Items.Count is 1 and Simulation1_WorkCompleted
        ' skips the amplification and the switch to the moment plot after this first solve.
        plotTypeComboBox.Items.Clear()
        plotTypeComboBox.Items.Add("Sin deformar")
        plotTypeComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Places nodes along X every tenth of a span, restrains the supports and draws their symbols
    ''' as lines; 3 spans give 31 nodes. Each beam end is tested against the first or last cell of
    ''' geometry row 0. A zero cell leaves that end unrestrained. A single span whose opposite end
    ''' cell is zero is fixed in translation and rotation and drawn as a wall. Otherwise the end is
    ''' pinned and drawn as a triangle, as is every interior support.
    ''' </summary>
    Public Sub DefineVertices()

        Dim col As Integer = 1
        Dim x As Double = 0
        Dim nap1 As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        Dim inode As Integer = 11 + (nap1 - 1) * 10
        ' yy is the largest DG1 cell 5 across the spans and scales every support symbol drawn
        ' below.
        Dim yy As Double = 0
        For ct As Integer = 0 To nap1 - 1
            If DG1.Rows(ct).Cells(5).Value > yy Then
                yy = DG1.Rows(ct).Cells(5).Value
            End If
        Next
        ' Vertex count inode is 10 per span plus one, with 10 elements per span; the new mesh
        ' replaces the previous run's.
        fm = New FemMesh(inode, nap1 * 10)
        ' Vertices
        For i As Integer = 1 To inode
            fm.Vertices(i - 1) = New NodeBeam(x, 0, 0)

            ' col advances at nodes 11, 21, 31 and so on (each span end) before x is advanced, so
            ' the next ten steps use the next span's length.
            If i = 11 + (col - 1) * 10 Then
                col += 1
            End If
            If i = 1 Then
                If Not FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value = 0 Then
                    ' Fixed end only for a single span whose other end cell is zero, that is a
                    ' cantilever.
                    If nap1 = 1 And FormularioPpal.BeamGeomDG.Rows(0).Cells(FormularioPpal.BeamGeomDG.ColumnCount - 1).Value = 0 Then
                        DirectCast(fm.Vertices(i - 1), Node).SetRestraint(True, True, True, 0, 0, 0)
                        DirectCast(fm.Vertices(i - 1), NodeBeam).SetRotationRestraint(True, True, True, 0, 0, 0)
                        ' Wall symbol: a vertical line from +2yy to -2yy, with five ticks yy/2
                        ' long on the outer side at ±2yy, ±yy and 0.
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + (yy * 2), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 2), fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + (yy * 2), fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y + (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - yy, fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - yy)
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + yy, fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y + yy)
                        DrawSupport(fm.Vertices(i - 1).X, 0, fm.Vertices(i - 1).X - (yy / 2), 0)
                    Else
                        DirectCast(fm.Vertices(i - 1), Node).SetRestraint(True, True, True, 0, 0, 0)
                        ' Triangle below the node, with a base yy wide at -1.5yy and the apex at
                        ' -0.5yy; with yy = 0.5 the base runs from x-0.25 to x+0.25 at y = -0.75.
                        DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X + yy / 2, fm.Vertices(i - 1).Y - (yy * 1.5))
                        DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                        DrawSupport(fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                    End If
                End If
            ElseIf i = inode Then
                ' Mirror of the first-node case for the last node, with the wall ticks drawn to
                ' the right.
                If Not FormularioPpal.BeamGeomDG.Rows(0).Cells(FormularioPpal.BeamGeomDG.ColumnCount - 1).Value = 0 Then
                    If nap1 = 1 And FormularioPpal.BeamGeomDG.Rows(0).Cells(0).Value = 0 Then
                        DirectCast(fm.Vertices(i - 1), Node).SetRestraint(True, True, True, 0, 0, 0)
                        DirectCast(fm.Vertices(i - 1), NodeBeam).SetRotationRestraint(True, True, True, 0, 0, 0)
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + (yy * 2), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 2), fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y - (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + (yy * 2), fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y + (yy * 2))
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - yy, fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y - yy)
                        DrawSupport(fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y + yy, fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y + yy)
                        DrawSupport(fm.Vertices(i - 1).X, 0, fm.Vertices(i - 1).X + (yy / 2), 0)
                    Else
                        DirectCast(fm.Vertices(i - 1), Node).SetRestraint(True, True, True, 0, 0, 0)
                        DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X + yy / 2, fm.Vertices(i - 1).Y - (yy * 1.5))
                        DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                        DrawSupport(fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                    End If
                End If
            Else
                ' col has just advanced at this node, so i = 11 + (col - 2) * 10 matches only the
                ' interior span boundaries; at node 11, col has gone from 1 to 2.
                If i = 11 + (col - 2) * 10 Then
                    DirectCast(fm.Vertices(i - 1), Node).SetRestraint(True, True, True, 0, 0, 0)
                    DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X + yy / 2, fm.Vertices(i - 1).Y - (yy * 1.5))
                    DrawSupport(fm.Vertices(i - 1).X - (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                    DrawSupport(fm.Vertices(i - 1).X + (yy / 2), fm.Vertices(i - 1).Y - (yy * 1.5), fm.Vertices(i - 1).X, fm.Vertices(i - 1).Y - (yy * 0.5))
                End If
            End If
            ' The last node closes the beam, so x does not advance past it.
            If Not i = inode Then
                x += DG1.Rows(col - 1).Cells(3).Value / 10
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds 10 Beam2D elements per span with that span's material and applies the loads of DG3
    ''' row ComboIndex. Loads go to the solver scaled by 10000 and pointing in -Y; the legend
    ''' rescaling and Exportar divide results by 10000 again.
    ''' </summary>
    Public Sub CrearElementos(ComboIndex As Integer)
        Dim Acum As Double
        Dim ForceAcom As Double
        Dim col As Integer
        Dim nap1 As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        ' One rectangular beam material per span, with section sizes from DG1 cells 4 and 5,
        ' modulus from cell 6, and a fixed Poisson ratio of 0.25 and density of 2400.
        Dim mate1(nap1 - 1) As MaterialBeam
        For ct As Integer = 0 To nap1 - 1
            Dim material As devDept.Graphics.Material = devDept.Graphics.Material.StructuralSteel
            material.Young = DG1.Rows(ct).Cells(6).Value
            material.Poisson = 0.25
            material.Density = 2400
            mate1(ct) = New MaterialBeamRect(material, DG1.Rows(ct).Cells(4).Value, DG1.Rows(ct).Cells(5).Value)
        Next
        col = 1
        For i As Integer = 1 To nap1 * 10
            fm.Elements(i - 1) = New Beam2D(i - 1, i, mate1(col - 1))
            ' Factored distributed load is dead load times the column 1 factor plus live load
            ' times the column 2 factor, converted with IDUnitsConv(3) and IDUnitsConv(0). Factors
            ' 1.2 and 1.6 with dead 10 and live 5 give 20 before conversion; a total of zero or
            ' less adds no load.
            Acum = ((DG3.Rows(ComboIndex).Cells(1).Value * DG1.Rows(col - 1).Cells(1).Value) + (DG3.Rows(ComboIndex).Cells(2).Value * DG1.Rows(col - 1).Cells(2).Value)) / IDUnitsConv(3) * IDUnitsConv(0)
            If Acum > 0 Then
                DirectCast(fm.Elements(i - 1), Beam2D).SetDistributedLoad(New Vector3D(0, -Acum * 10000, 0), fm.Vertices)
            End If
            ' Same factored combination applied to this element's point loads from DG2.
            ForceAcom = ((DG3.Rows(ComboIndex).Cells(1).Value * DG2.Rows(i - 1).Cells(1).Value) + (DG3.Rows(ComboIndex).Cells(2).Value * DG2.Rows(i - 1).Cells(2).Value)) / IDUnitsConv(3)
            If ForceAcom > 0 Then
                ' The load position is clamped to the element length (span / 10) and written back
                ' to DG2; for a span of 5 the element is 0.5 long, so 0.8 becomes 0.5.
                If DG2.Rows(i - 1).Cells(3).Value > (DG1.Rows(col - 1).Cells(3).Value / 10) Then
                    DG2.Rows(i - 1).Cells(3).Value = DG1.Rows(col - 1).Cells(3).Value / 10
                End If
                DirectCast(fm.Elements(i - 1), Beam2D).SetForce(New Vector3D(0, -ForceAcom * 10000, 0), DG2.Rows(i - 1).Cells(3).Value, fm.Vertices)
            End If
            ' Elements 10, 20, 30 and so on close a span, so the next element takes the next
            ' span's material and loads.
            If i = 10 + (col - 1) * 10 Then
                col += 1
            End If
        Next
        ' The mesh joins the support lines DefineVertices already added to the cleared scene.
        Simulation1.Entities.Add(fm)
    End Sub

    ' Default parameters

    Public Sub DefaultParam()
        Simulation1.SetView(viewType.Top)
        Simulation1.ActionMode = actionType.None
        Simulation1.Focus()
        Simulation1.ShowVertices = False
        Simulation1.StopAnimation()
        ' Clear removes the previous mesh and support lines, so each Run starts from an empty
        ' scene; the grid and legend settings below are applied after it.
        Simulation1.Clear()
        Simulation1.Legends(0).Visible = False
        Simulation1.Grid.Visible = True
        Simulation1.Grid.Step = 10
        Simulation1.HiddenLines.Lighting = False
        Simulation1.HiddenLines.ColorMethod = hiddenLinesColorMethodType.SingleColor
        Simulation1.HiddenLines.DashedHiddenLines = False
        Simulation1.AutoHideLabels = True
        Simulation1.DisplayMode = displayType.Rendered
        ' Legend defaults for later ComputePlot calls; plotTypeComboBox_SelectedIndexChanged
        ' switches the colour table to RedToBlue17.
        Simulation1.Legends(0).ColorTable = Legend.RedToBlue9
        Simulation1.Legends(0).IsSlave = True
        Simulation1.Legends(0).ItemSize = New Size(10, 24)
        Simulation1.Legends(0).Visible = True
        Simulation1.Legends(0).FormatString = "{0:0.000000}"

        Simulation1.ShowJoint = True
        Simulation1.ShowRestraint = False


    End Sub

    Public Sub Setcombos()

        ' The list is rebuilt from DG3 with one "Combinación n" entry per row, so list index n-1
        ' is DG3 row n-1, as Run and CrearElementos expect.
        CombosCB.Items.Clear()

        For i As Integer = 0 To DG3.RowCount - 1
            CombosCB.Items.Add("Combinación " & CStr(i + 1))
        Next

    End Sub

    Private Sub Simulation1_WorkCompleted(sender As Object, e As WorkCompletedEventArgs) Handles Simulation1.WorkCompleted

        ' Runs when the background solve finishes; the mesh returned by the solver is the one
        ' plotted.
        Dim solver As SolverBase = DirectCast(e.WorkUnit, SolverBase)

        ' Recovers the mesh from the solver
        Dim fem As FemMesh = solver.Mesh

        ' Plots and displays the results
        fem.PlotMode = FemMesh.plotType.TotalDisplacement

        ' Displays average values from adjacent elements at each node.
        fem.NodalAverages = True

        ' The deformed shape starts at a quarter of the optimal amplification once a run has
        ' filled the plot list.
        If plotTypeComboBox.Items.Count > 1 Then fem.AmplificationFactor = fem.OptimalAmplificationFactor * 0.25

        ' Computes the plot first so that the legend updates correctly
        fem.ComputePlot(Simulation1, Simulation1.Legends(0))

        Simulation1.ZoomFit()

        ' Numeric results are offered only after a solve has completed.
        numericResultsButton.Enabled = True
        ' Index 3 is "Momento flector"; setting it raises plotTypeComboBox_SelectedIndexChanged,
        ' which draws the moments.
        If plotTypeComboBox.Items.Count > 1 Then plotTypeComboBox.SelectedIndex = 3

    End Sub

    Private Sub Analizar_Click(sender As Object, e As EventArgs) Handles Analizar.Click
        ' With nothing chosen, selecting index 0 runs combination 0 through
        ' CombosCB_SelectedIndexChanged. Otherwise Run is called directly, because re-selecting
        ' the current index raises no change event.
        If CombosCB.SelectedIndex = -1 Then
            CombosCB.SelectedIndex = 0
        Else
            Run(CombosCB.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds and solves the model for combination ComboIndex. Empty or non-numeric load cells in
    ''' DG1 and DG2 become 0, and negative point-load positions become 0, so CrearElementos only
    ''' reads numbers.
    ''' </summary>
    Public Sub Run(ComboIndex As Integer)
        DefaultParam()
        Dim nap1 As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        For ct As Integer = 0 To nap1 - 1
            For ct2 As Integer = 1 To 2
                If Not IsNumeric(DG1.Rows(ct).Cells(ct2).Value) Then
                    DG1.Rows(ct).Cells(ct2).Value = 0
                End If
            Next
        Next
        For ct As Integer = 0 To nap1 * 10 - 1
            For ct2 As Integer = 1 To 3
                If Not IsNumeric(DG2.Rows(ct).Cells(ct2).Value) Then
                    DG2.Rows(ct).Cells(ct2).Value = 0
                Else
                    If ct2 = 3 AndAlso DG2.Rows(ct).Cells(3).Value < 0 Then
                        DG2.Rows(ct).Cells(3).Value = 0
                    End If
                End If
            Next
        Next

        ' Order matters: DefineVertices creates fm, CrearElementos fills its elements, and only
        ' then does the solver receive the mesh.
        DefineVertices()
        CrearElementos(ComboIndex)
        Simulation1.ZoomFit()

        Dim solver As DirectSolver = New DirectSolver(fm)
        Simulation1.StartWork(solver)

        fm.SymbolSize = 0.25
        Simulation1.SetView(viewType.Top, True, Simulation1.AnimateCamera)

        Simulation1.Invalidate()

        ' Full list of five plots; Simulation1_WorkCompleted relies on Items.Count > 1 to switch
        ' to "Momento flector" once the solve ends.
        plotTypeComboBox.Items.Clear()
        plotTypeComboBox.Items.Add("Sin deformar")
        plotTypeComboBox.Items.Add("Deformaciones")
        plotTypeComboBox.Items.Add("Rotaciones")
        plotTypeComboBox.Items.Add("Momento flector")
        plotTypeComboBox.Items.Add("Cortantes")
    End Sub

    Private Sub RemoveCombo_Click(sender As Object, e As EventArgs) Handles RemoveCombo.Click
        ' Only rows beyond the first five can be removed; the current row is removed and the
        ' combination list is rebuilt.
        If DG3.RowCount > 5 Then
            DG3.Rows.Remove(DG3.Rows(DG3.CurrentRow.Index))
            Setcombos()
        Else
            MsgBox("Combinaciones mínimas disponibles")
        End If
    End Sub

    Private Sub AddCombo_Click(sender As Object, e As EventArgs) Handles AddCombo.Click
        DG3.Rows.Add()
        ' All rows are renumbered 1..n so the numbers match the combination list entries.
        For i As Integer = 0 To DG3.RowCount - 1
            DG3.Rows(i).Cells(0).Value = i + 1
        Next
        Setcombos()
    End Sub

    Private Sub CombosCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CombosCB.SelectedIndexChanged
        ' Choosing a combination immediately rebuilds and solves it; Exportar relies on this to
        ' step through the combinations.
        Run(CombosCB.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Support symbols are plain line entities in the scene, separate from the mesh.
    ''' </summary>
    Public Sub DrawSupport(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        Dim topLine As New Entities.Line(x1, y1, x2, y2)
        Simulation1.Entities.Add(topLine)
    End Sub

    Private Sub amplificationFactorTrackBar_Scroll(sender As Object, e As EventArgs) Handles amplificationFactorTrackBar.Scroll
        Dim currentValue As Double = 0
        ' Gets trackbar current value.
        Select Case amplificationFactorTrackBar.Value
            Case 4
                currentValue = 2
            Case 3
                currentValue = 1
            Case 2
                currentValue = 1 / 2
            Case 1
                currentValue = 0.2
            Case 0
                currentValue = 0.1
            Case -1
                currentValue = 0
        End Select
        ' Sets the new amplification factor and recompiles the results 
        '   (they need to be recomputed compile because the plot is non-linear).
        fm.AmplificationFactor = fm.OptimalAmplificationFactor * currentValue
        ' Update the whole bounding box with the bounding box of the vertices and entities
        Simulation1.Entities.UpdateBoundingBox()
        ' Compiles the plot
        fm.Compile(New CompileParams(Simulation1) With {.Legend = Simulation1.Legends(0)})
        ' Redraw view
        Simulation1.Invalidate()
    End Sub
    ''' <summary>
    ''' Sets the plot mode from the item text, recomputes the plot, then rescales the legend values
    ''' into the user's units. Moment (index 3) and shear (index 4) are divided by the 10000 load
    ''' scale and multiplied by IDUnitsConv(4) or IDUnitsConv(3). Displacement (index 1) is
    ''' multiplied by 100 and IDUnitsConv(9).
    ''' </summary>
    Private Sub plotTypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles plotTypeComboBox.SelectedIndexChanged

        Simulation1.Legends(0).Visible = True
        ' Initialized to the default value
        fm.ContourPlot = True
        Simulation1.Legends(0).ColorTable = Legend.RedToBlue17
        Simulation1.ShowLoad = False

        Select Case plotTypeComboBox.Text

            Case "Sin deformar"

                fm.PlotMode = FemMesh.plotType.None
                Simulation1.Legends(0).Visible = False
                ' The undeformed view hides the legend and shows the applied loads instead.
                Simulation1.ShowLoad = True
            Case "Deformaciones"

                fm.PlotMode = FemMesh.plotType.DisplacementY
                ' Displacements are drawn without contour colours.
                fm.ContourPlot = False

            Case "Rotaciones"

                fm.PlotMode = FemMesh.plotType.RotationZ

            Case "Cortantes"

                fm.PlotMode = FemMesh.plotType.ShearForceY

            Case "Momento flector"

                fm.PlotMode = FemMesh.plotType.BendingMomentMz

            Case "Twist Angle"

                fm.PlotMode = FemMesh.plotType.RotationX

            Case "X stress"

                fm.PlotMode = FemMesh.plotType.StressMinimumX

            Case "Y stress"

                fm.PlotMode = FemMesh.plotType.StressMinimumY

            Case "Z stress"

                fm.PlotMode = FemMesh.plotType.StressMinimumZ

            Case "XY shear"

                fm.PlotMode = FemMesh.plotType.StressMinimumXY

            Case "YZ shear"

                fm.PlotMode = FemMesh.plotType.StressMinimumYZ

            Case "XZ shear"

                fm.PlotMode = FemMesh.plotType.StressMinimumXZ

            Case "Maximum Principal"

                fm.PlotMode = FemMesh.plotType.StressMaximumPrincipal

            Case "Intermediate Principal"

                fm.PlotMode = FemMesh.plotType.StressIntermediatePrincipal

            Case "Minimum Principal"

                fm.PlotMode = FemMesh.plotType.StressMinimumPrincipal

            Case "Von Mises"

                fm.PlotMode = FemMesh.plotType.StressVonMises

            Case "Tresca"

                fm.PlotMode = FemMesh.plotType.StressTresca

        End Select
        If Not fm Is Nothing Then
            ' Computes the plot first so that the legend updates correctly
            fm.ComputePlot(Simulation1, Simulation1.Legends(0))

            ' Update the whole bounding box with the bounding box of the vertices and entities
            Simulation1.Entities.UpdateBoundingBox()

            ' Updates the checkboxes
            contourPlotCheckBox.Checked = fm.ContourPlot
            nodalAveragesCheckBox.Checked = fm.NodalAverages

            ' Redraw view
            Simulation1.Legends(0).Title = plotTypeComboBox.Text
            Simulation1.Invalidate()

            If Not plotTypeComboBox.SelectedIndex < 3 Then
                Dim i As Integer = 0
                ' A moment legend value of 25000 becomes 2.5 times IDUnitsConv(4).
                For Each val As Double In Simulation1.Legends(0).Values
                    Dim val1 As Double = val
                    If plotTypeComboBox.SelectedIndex = 3 Then
                        val1 = val1 / 10000 * IDUnitsConv(4)
                    Else
                        val1 = val1 / 10000 * IDUnitsConv(3)
                    End If
                    Simulation1.Legends(0).Values(i) = val1
                    i += 1
                Next
            ElseIf plotTypeComboBox.SelectedIndex = 1 Then
                Dim i As Integer = 0
                For Each val As Double In Simulation1.Legends(0).Values
                    Dim val1 As Double = val
                    val1 = val1 * 100 * IDUnitsConv(9)
                    Simulation1.Legends(0).Values(i) = val1
                    i += 1
                Next
            End If
            ' Subtitles follow the units used in the rescaling above, with "rad" for rotations.
            If plotTypeComboBox.SelectedIndex = 0 Then
                Simulation1.Legends(0).Subtitle = ""
            ElseIf plotTypeComboBox.SelectedIndex = 1 Then
                Simulation1.Legends(0).Subtitle = IDUnits(9)
            ElseIf plotTypeComboBox.SelectedIndex = 2 Then
                Simulation1.Legends(0).Subtitle = "rad"
            ElseIf plotTypeComboBox.SelectedIndex = 3 Then
                Simulation1.Legends(0).Subtitle = IDUnits(4)
            ElseIf plotTypeComboBox.SelectedIndex = 4 Then
                Simulation1.Legends(0).Subtitle = IDUnits(3)
            End If

        End If
    End Sub

    Private Sub contourPlotCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles contourPlotCheckBox.CheckedChanged

        ' Changing contour or averaging needs a fresh ComputePlot for the current plot mode.
        fm.ContourPlot = contourPlotCheckBox.Checked

        fm.ComputePlot(Simulation1, Simulation1.Legends(0))

        Simulation1.Invalidate()

    End Sub

    Private Sub nodalAveragesCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nodalAveragesCheckBox.CheckedChanged

        fm.NodalAverages = nodalAveragesCheckBox.Checked

        fm.ComputePlot(Simulation1, Simulation1.Legends(0))

        Simulation1.Invalidate()

    End Sub

    Private Sub numericResultsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles numericResultsButton.Click

        If Not fm Is Nothing Then
            ' Opens NumericResultsForm as a modal dialog on the current mesh.
            Dim numericResultsForm As New NumericResultsForm(fm)
            numericResultsForm.ShowDialog()
        End If

    End Sub

    Private Sub Vertices_CheckedChanged(sender As Object, e As EventArgs) Handles Vertices.CheckedChanged
        ' Vertex indices are shown together with wireframe display.
        Simulation1.ShowVertexIndices = Vertices.Checked
        If Vertices.Checked Then
            Simulation1.DisplayMode = displayType.Wireframe
        Else
            Simulation1.DisplayMode = displayType.Rendered
        End If
        Simulation1.Invalidate()
    End Sub

    Sub Exportar(sender As Object, e As EventArgs) Handles ExportarSoli.Click
        ' Needs a mesh and a completed Run, shown by more than one plot entry. The loop builds
        ' envelopes over every combination and stores them as comma-separated strings in Av_Beams
        ' rows 14 to 16 for BeamIndex.
        If fm Is Nothing Then Exit Sub
        If plotTypeComboBox.Items.Count < 2 Then Exit Sub
        Dim nap1 As Integer = (FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2
        ' 11 slots per span: the start of each of its 10 elements plus the end of the last one; 3
        ' spans give 33 slots.
        Dim Av_BendM(nap1 * 11 - 1) As Double
        Dim Av_BendMneg(nap1 * 11 - 1) As Double
        Dim Av_ShearF(nap1 * 11 - 1) As Double
        For nc As Integer = 0 To CombosCB.Items.Count - 1
            ' Changing the index triggers Run through CombosCB_SelectedIndexChanged; the loop
            ' below pumps messages until the solver is idle, so fm holds this combination's
            ' results.
            CombosCB.SelectedIndex = nc
            Do
                Application.DoEvents()
            Loop While Simulation1.IsBusy
            Dim cont2 As Integer = 0
            Dim cont As Integer = 1
            Dim BM As Double
            Dim SF As Double
            For i As Integer = 0 To fm.Elements.Length - 1
                Dim element As Element = fm.Elements(i)
                Dim BEAM As Beam2D = CType(element, Beam2D)
                ' Loads were scaled by 10000, so results are divided back.
                BM = BEAM.BendingMoment(0) / 10000
                SF = Math.Abs(BEAM.ShearForce(0) / 10000)
Inicio:
                ' Positive moments go to Av_BendM and the others go to Av_BendMneg as magnitudes;
                ' shear keeps its magnitude. Each slot keeps its largest value over all
                ' combinations.
                If BM > 0 Then
                    If Av_BendM(cont2) < BM Then
                        Av_BendM(cont2) = BM
                    End If
                Else
                    BM = Math.Abs(BM)
                    If Av_BendMneg(cont2) < BM Then
                        Av_BendMneg(cont2) = BM
                    End If
                End If
                If Av_ShearF(cont2) < SF Then
                    Av_ShearF(cont2) = SF
                End If
                cont2 += 1
                ' After the 10th element of a span, cont resets and the jump back records that
                ' element's end values (index 1) in the next slot, the support node.
                If cont = 10 Then
                    cont = 0
                    BM = BEAM.BendingMoment(1) / 10000
                    SF = Math.Abs(BEAM.ShearForce(1) / 10000)
                    GoTo Inicio
                End If
                cont += 1
            Next
            cont = 1
        Next
        Cambios_Beam()
        Av_Beams(14, BeamIndex) = ""
        Av_Beams(15, BeamIndex) = ""
        Av_Beams(16, BeamIndex) = ""
        ' Values are joined with a trailing comma, which the following Remove calls cut off.
        For i As Integer = 0 To UBound(Av_BendMneg)
            Av_Beams(14, BeamIndex) &= Av_BendMneg(i) & ","
            Av_Beams(15, BeamIndex) &= Av_BendM(i) & ","
            Av_Beams(16, BeamIndex) &= Av_ShearF(i) & ","
        Next
        Av_Beams(14, BeamIndex) = Av_Beams(14, BeamIndex).remove(Av_Beams(14, BeamIndex).length - 1)
        Av_Beams(15, BeamIndex) = Av_Beams(15, BeamIndex).remove(Av_Beams(15, BeamIndex).length - 1)
        Av_Beams(16, BeamIndex) = Av_Beams(16, BeamIndex).remove(Av_Beams(16, BeamIndex).length - 1)
        SelectBeam()
        MsgBox("Solicitaciones exportadas")
    End Sub

    Private Sub ColDG_KeyDown(sender As Object, e As KeyEventArgs) Handles DG1.KeyDown, DG2.KeyDown, DG3.KeyDown
        Try
            ' Enter copies the value of the last selected cell into every selected cell; sender is
            ' used late-bound as the grid that raised the key event.
            For i As Integer = 0 To sender.GetCellCount(DataGridViewElementStates.Selected) - 1
                If e.KeyCode = Keys.Enter Then
                    sender.Rows.Item(sender.SelectedCells.Item(i).RowIndex).Cells(sender.SelectedCells.Item(i).ColumnIndex).Value = sender.SelectedCells.Item(sender.GetCellCount(DataGridViewElementStates.Selected) - 1).Value
                End If
            Next

            ' Ctrl+C puts the selected cells on the clipboard and marks the key handled.
            If e.Control And e.KeyCode = Keys.C Then 'Copy
                Dim dataobj As DataObject = sender.GetClipboardContent
                Clipboard.SetDataObject(dataobj)
                e.Handled = True
                Exit Sub
            End If
            If e.Control And e.KeyCode = Keys.V Then 'Paste

                ' Ctrl+V pastes into the grid through PasteUnboundRecords.
                PasteUnboundRecords(sender)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from copying or pasting is reported as a data error.
            MsgBox("Error en los datos", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
End Class
