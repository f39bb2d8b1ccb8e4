''' <summary>
''' Lets the user choose a display unit for each kind of quantity and rescales the values shown on
''' several forms to match. Each ComboBox in GroupBox1 carries a slot number after an underscore in
''' its name. That number indexes two shared arrays: Interaction_diagram_code.IDUnits, which holds
''' the unit names, and IDUnitsConv, which holds the factors that base values are multiplied by for
''' display. Because a shown value is its base value times the factor, every rescale divides by the
''' current factor before the factor changes and multiplies by the new factor afterwards.
''' Aceptar_Click runs that sequence for the interaction-diagram grid and then relabels the main
''' form. ResetSettingValues/SetActualValues and DataGridStandardUnits/DataGridSelectedUnits are
''' matched divide and multiply pairs that must be called in that order.
''' </summary>
Public Class UNITS
    ''' <summary>
    ''' Keeps a copy of each IDUnitsConv factor while DataGridStandardUnits has set the live factors
    ''' to 1, so that DataGridSelectedUnits can put them back. Slot i matches IDUnitsConv(i), and
    ''' the bound of 10 gives slots 0 to 10, the same slots SetDefaultUnits fills. Until
    ''' DataGridStandardUnits first runs, every slot holds 0.
    ''' </summary>
    Public UnitsRestore(10) As Double 'Array para guardar los factores de conversión del diagrama de interacc.

    ''' <summary>
    ''' Shows the current unit choice in each combo. The digits after the underscore in a combo's
    ''' name pick the IDUnits slot whose text is copied into that combo. Only ComboBox children of
    ''' GroupBox1 are touched, so other controls in the group are ignored.
    ''' </summary>
    Private Sub UNITS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Se obtiene el nombre de las unidades de cada variable del diagrama de interacción para presentar en la interfaz gráfica
        For Each ctrl As Control In GroupBox1.Controls
            If TypeOf ctrl Is ComboBox Then
                Dim CMB As ComboBox = ctrl
                ' A name such as LongCB_0 splits into LongCB and 0, and the second part is
                ' converted implicitly to the Integer slot 0. A combo whose name has no underscore
                ' would make arr(1) fail with an index error.
                Dim arr() As String = Split(CMB.Name, "_")
                Dim j As Integer = arr(1)
                ctrl.Text = Interaction_diagram_code.IDUnits(j)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes the form without applying the combo choices. Before closing, it rebuilds the symbol
    ''' that VerticalDrawing uses after lengths: the symbol is cleared first and then set only when
    ''' LongCentimetrosCB in Settings is checked and the slot 8 unit name is exactly in or ft.
    ''' </summary>
    Private Sub Volver_Click(sender As Object, e As EventArgs) Handles Volver.Click
        VerticalDrawing.NotacionUS_Draw = Nothing
        If Settings.LongCentimetrosCB.Checked = True Then
            If Interaction_diagram_code.IDUnits(8) = "in" Then
                ' Chr(34) is the double quote character, used when slot 8 reads in; Chr(39) below
                ' is the apostrophe, used for ft. Any other unit name leaves the symbol as
                ' Nothing.
                VerticalDrawing.NotacionUS_Draw = Chr(34)
            End If
            If Interaction_diagram_code.IDUnits(8) = "ft" Then
                VerticalDrawing.NotacionUS_Draw = Chr(39)
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the combo choices, and the order of steps matters. First the I_DIAG grid values are
    ''' divided by the old factors to get base values. Then the factors are replaced from the
    ''' combos. Finally CambiarInterfaceI_DIag multiplies the grid by the new factors. Example: an X
    ''' of 0.3 with slot 9 factor 1 stays 0.3 after the divide, and if slot 9 is then set to index 1
    ''' (factor 100) it is shown as 30. Swapping these steps would scale values by the wrong factor.
    ''' </summary>
    Public Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Dim ARRID As Integer
        ' Columns 0 and 1 hold coordinates scaled by slot 9, and column 2 holds an area scaled by
        ' slot 1. The multiply loop in CambiarInterfaceI_DIag must use the same pairing of columns
        ' to slots.
        For i = 0 To I_DIAG.RDataGrid.RowCount - 1
            I_DIAG.RDataGrid.Rows(i).Cells(0).Value = I_DIAG.RDataGrid.Rows(i).Cells(0).Value / Interaction_diagram_code.IDUnitsConv(9)
            I_DIAG.RDataGrid.Rows(i).Cells(1).Value = I_DIAG.RDataGrid.Rows(i).Cells(1).Value / Interaction_diagram_code.IDUnitsConv(9)
            I_DIAG.RDataGrid.Rows(i).Cells(2).Value = I_DIAG.RDataGrid.Rows(i).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(1)
        Next

        ' When the ribbon shows a currently selected column, its name is cleared and the column
        ' panels are invalidated so they repaint rather than keep numbers drawn in the previous
        ' units. The beam block below does the same for the beam panels. An empty ribbon text
        ' skips the block.
        If FormularioPpal.RibbonColActual.TextBoxText <> "" Then
            FormularioPpal.RibbonColActual.TextBoxText = ""
            FormularioPpal.EsquemaColumnasPanel.Invalidate()
            FormularioPpal.DisenoColumnaPanel.Invalidate()
            FormularioPpal.AceroT1ColumnasPanel.Invalidate()
            FormularioPpal.AceroT2ColumnasPanel.Invalidate()
            FormularioPpal.AceroVColumnasPanel.Invalidate()
        End If

        If FormularioPpal.RibbonVigaActual.TextBoxText <> "" Then
            FormularioPpal.RibbonVigaActual.TextBoxText = ""
            FormularioPpal.EsquemaVigaPanel.Invalidate()
            FormularioPpal.MomentosVigaPanel.Invalidate()
            FormularioPpal.DisenoVigaPanel.Invalidate()
            FormularioPpal.CortantesVigaPanel.Invalidate()
            FormularioPpal.TorsionesVigaPanel.Invalidate()
            FormularioPpal.DeflexionesVigaPanel.Invalidate()
        End If

        ' Second pass over the same combos, this time writing the chosen unit name and factor into
        ' slot ARRID. For each slot, the option whose factor is 1 is the base unit that stored
        ' values are in.
        For Each ctrl As Control In GroupBox1.Controls
            If TypeOf ctrl Is ComboBox Then
                Dim CMB As ComboBox = ctrl
                Dim arr() As String = Split(CMB.Name, "_")
                ARRID = arr(1)
                Interaction_diagram_code.IDUnits(ARRID) = CMB.Text

                ' Each branch maps SelectedIndex to a factor. An index with no matching branch,
                ' such as -1 when nothing is selected, leaves that slot's previous factor in
                ' place, while the slot's name is still overwritten with CMB.Text.
                If ARRID = 0 Then
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 100
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 3.28
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 39.37
                    End If
                    ' Processing the slot 0 combo always closes SolidView here, whether or not its
                    ' factor changed.
                    SolidView.Close()
                ElseIf ARRID = 1 Then
                    ' For slot 1 the base option is index 1, not 0, so the SetDefaultUnits
                    ' selection of index 1 for AreaCB_1 yields factor 1.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.0001
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.00107
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.154
                    ElseIf CMB.SelectedIndex = 4 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 100
                    End If
                ElseIf ARRID = 2 Then
                    ' Slot 2's base is index 0. Its other options go up to factors such as
                    ' 100000000, so values in this slot can grow by eight orders of magnitude when
                    ' displayed.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 100000000
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 115.86
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 2402509.91
                    End If
                ElseIf ARRID = 3 Then
                    ' Slot 3 has only three options; any other index leaves its factor unchanged.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 9.8
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 2.24
                    End If

                ElseIf ARRID = 4 Then
                    ' Slots 3 and 4 both give factor 9.8 at index 1, which is the only difference
                    ' between the Internacional preset and the MKS preset.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 9.8
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 7.23
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 86.79
                    End If
                ElseIf ARRID = 5 Then
                    ' For slot 5 the base option is index 2. This matches the EsfuerzosCB_5
                    ' default of 2 and the MPa name that SetDefaultUnits gives this slot; index 0
                    ' is not the base here.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 10.3
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1000
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 142.86
                    ElseIf CMB.SelectedIndex = 4 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.145
                    End If
                ElseIf ARRID = 6 Then
                    ' Slot 6's base is index 1, and index 0 gives 0.01. So a value of 30 in the
                    ' base unit shows as 0.3 at index 0 and as 300 at index 4.
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.01
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.0328
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 0.3937
                    ElseIf CMB.SelectedIndex = 4 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 10
                    End If
                ElseIf ARRID = 10 Then
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 2.205
                    End If
                Else
                    If CMB.SelectedIndex = 0 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1
                    ElseIf CMB.SelectedIndex = 1 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 100
                    ElseIf CMB.SelectedIndex = 2 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 3.28
                    ElseIf CMB.SelectedIndex = 3 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 39.37
                    ElseIf CMB.SelectedIndex = 4 Then
                        Interaction_diagram_code.IDUnitsConv(ARRID) = 1000
                    End If
                End If
                ARRID -= 1
            End If
        Next

        ' Factors and names are final at this point. The interaction diagram and main form are
        ' relabeled and the grid is multiplied by the new factors; running these calls before the
        ' loop would reuse the old factors.
        CambiarInterfaceI_DIag()
        CambiarInterfaceGeneral()

        ' The column and beam plans are rebuilt after relabeling, so they run with the new factors
        ' already in IDUnitsConv.
        FormularioPpal.ES_ColumnPlan(FormularioPpal.Model2)
        FormularioPpal.ES_BeamPlan(FormularioPpal.Model1)

        ' SolidView may already have been closed by the slot 0 branch, so the visibility check
        ' avoids closing it twice.
        If SolidView.Visible = True Then
            SolidView.Close()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refreshes the I_DIAG form for the current IDUnits and IDUnitsConv. It expects RDataGrid to
    ''' hold base values, as Aceptar_Click leaves them, and multiplies them by slot 9 (X and Y) and
    ''' slot 1 (area). Called on values that are already scaled, it would scale them a second time.
    ''' </summary>
    Public Sub CambiarInterfaceI_DIag()
        I_DIAG.UnitsLB.Text = ""
        ' Joins all slot names into one comma-separated line with no trailing separator: the last
        ' slot gets no comma. With the defaults, the line starts m, cm², m⁴, Tonf and ends m, kgf.
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            If i = UBound(Interaction_diagram_code.IDUnits) Then
                I_DIAG.UnitsLB.Text = I_DIAG.UnitsLB.Text & Interaction_diagram_code.IDUnits(i)
            Else
                I_DIAG.UnitsLB.Text = I_DIAG.UnitsLB.Text & Interaction_diagram_code.IDUnits(i) & ", "
            End If
        Next

        ' The coordinate headers take the slot 9 name, the same slot used to scale those two
        ' columns.
        I_DIAG.RDataGrid.Columns(0).HeaderCell.Value = "X" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        I_DIAG.RDataGrid.Columns(1).HeaderCell.Value = "Y" & " (" & Interaction_diagram_code.IDUnits(9) & ")"

        ' Centroide2 is called after the headers change and before the grid is rescaled, so it
        ' runs while RDataGrid still holds base values.
        Interaction_diagram_code.Centroide2(1)

        ' FC, Fy and E stay in base stress units; only the label shows them multiplied by the slot
        ' 5 factor. With slot 5 at its base option, an FC of 28 reads F'c = 28 MPa.
        I_DIAG.ConcreteFC_Label.Text = "F'c = " & Interaction_diagram_code.FC * Interaction_diagram_code.IDUnitsConv(5) & " " & Interaction_diagram_code.IDUnits(5)
        I_DIAG.SteelStress_label.Text = "Fy = " & Interaction_diagram_code.Fy * Interaction_diagram_code.IDUnitsConv(5) & " " & Interaction_diagram_code.IDUnits(5)
        ' Beta1 is computed from FC in base units, not from the displayed value, and is clamped
        ' between 0.65 and 0.85. FC 28 gives 0.85. FC 35 gives 0.85 - 0.05*7/7 = 0.80. FC 70 gives
        ' 0.55, which is raised to 0.65.
        Interaction_diagram_code.B1 = Math.Min(0.85, Math.Max(0.65, 0.85 - 0.05 * (Interaction_diagram_code.FC - 28) / 7))
        I_DIAG.Beta1_label.Text = "β1 = " & Interaction_diagram_code.B1
        I_DIAG.E_label.Text = Interaction_diagram_code.LANG_M(409, 4) & Interaction_diagram_code.E * Interaction_diagram_code.IDUnitsConv(5) & " " & Interaction_diagram_code.IDUnits(5)

        ' Multiplies the base values left by Aceptar_Click by the new factors, using the same
        ' pairing of columns to slots as the divide loop there.
        For i = 0 To I_DIAG.RDataGrid.RowCount - 1
            I_DIAG.RDataGrid.Rows(i).Cells(0).Value = I_DIAG.RDataGrid.Rows(i).Cells(0).Value * Interaction_diagram_code.IDUnitsConv(9)
            I_DIAG.RDataGrid.Rows(i).Cells(1).Value = I_DIAG.RDataGrid.Rows(i).Cells(1).Value * Interaction_diagram_code.IDUnitsConv(9)
            I_DIAG.RDataGrid.Rows(i).Cells(2).Value = I_DIAG.RDataGrid.Rows(i).Cells(2).Value * Interaction_diagram_code.IDUnitsConv(1)
        Next

        ' Update_R_Click is called directly with no sender, once the grid holds scaled values; the
        ' area header is set after it returns.
        I_DIAG.Update_R_Click(Nothing, EventArgs.Empty)
        I_DIAG.RDataGrid.Columns(2).HeaderText = "Area" & " (" & Interaction_diagram_code.IDUnits(1) & ")"

        ' An open M_PHI form is closed so that it is not left showing results in the previous
        ' units.
        If M_PHI.Visible = True Then
            M_PHI.Close()
        End If
    End Sub

    ''' <summary>
    ''' Relabels the Settings form with the current unit names and then, through SetActualValues,
    ''' multiplies its numeric fields by the current factors. Because this only multiplies, the
    ''' fields must already hold base values. ResetSettingValues produces those when it runs while
    ''' the previous factors are still in IDUnitsConv.
    ''' </summary>
    Public Sub CambiarInterfaceSettings() 'Opcional hacer esta función para cuando la pestaña settings haya sido abierta
        Settings.DG.Columns(2).HeaderCell.Value = "Area" & "(" & Interaction_diagram_code.IDUnits(1) & ")"
        ' The f'c in these headers is 21 base stress units scaled by slot 5 and rounded to a whole
        ' number. With factor 1 it reads 21; with factor 0.145 it reads Math.Round(3.045, 0) = 3.
        Settings.DG.Columns(3).HeaderCell.Value = "Longitud" & " (" & Interaction_diagram_code.IDUnits(8) & ")" & " de desarrollo a tracción " & "f'c=" & Math.Round(21 * Interaction_diagram_code.IDUnitsConv(5), 0) & Interaction_diagram_code.IDUnits(5)
        Settings.DG.Columns(4).HeaderCell.Value = "Longitud" & " (" & Interaction_diagram_code.IDUnits(8) & ")" & " de desarrollo a compresión " & "f'c=" & Math.Round(21 * Interaction_diagram_code.IDUnitsConv(5), 0) & Interaction_diagram_code.IDUnits(5)
        Settings.DG.Columns(5).HeaderCell.Value = "Gancho" & " (" & Interaction_diagram_code.IDUnits(8) & ")" & " 90°"
        Settings.DG.Columns(6).HeaderCell.Value = "Gancho" & " (" & Interaction_diagram_code.IDUnits(8) & ")" & " 135°"
        Settings.DG.Columns(7).HeaderCell.Value = "Gancho" & " (" & Interaction_diagram_code.IDUnits(8) & ")" & " 180°"
        Settings.DG.Columns(8).HeaderCell.Value = "Anclaje con gancho Ldh" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label1.Text = "Esfuerzo de fluencia del acero fy" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        Settings.Label75.Text = "Esfuerzo de fluencia de alambres" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        Settings.Label14.Text = "Recubrimiento al estribo en columnas" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label50.Text = "Recubrimiento al estribo en vigas" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label34.Text = "Recubrimiento al estribo en muros" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label59.Text = "Recubrimiento al gancho en vigas" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.RecubrimientoGanchoLB.Text = "Recubrimiento al gancho en elementos verticales" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label23.Text = "Distancia entre el texto de las barras y las barras" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.SeparacionTLB.Text = "Separación de los traslapos" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label2.Text = "Ancho caja de niveles" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label16.Text = "Ancho caja de estribos" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label48.Text = "Espacio entre cajas" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label63.Text = "Altura de la caja de textos superiores" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label61.Text = "Distancia desde el último nivel a la caja de textos superiores" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label4.Text = "Entresuelo" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label62.Text = "Distancia del borde inferior de la caja al refuerzo" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label24.Text = "Distancia a la caja más cercana" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label65.Text = "Distancia a la caja más cercana" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label69.Text = "Radio de convención en alzado" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label72.Text = "Radio del círculo que encierra el texto" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label71.Text = "Radio de convención en sección" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label15.Text = "Separación entre barras" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label80.Text = "Distancia entre la cota de traslapo y las barras" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label68.Text = "Ancho de flecha de la cota de estribos" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label74.Text = "Distancia típica del estribo al centro de la barra vertical" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label29.Text = "Radio del círculo que encierra los ejes de secciones" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label86.Text = "Distancia a la cota externa" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label87.Text = "Distancia a la cota de refuerzo" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label64.Text = "Distancia de la sección al eje" & " (" & Interaction_diagram_code.IDUnits(9) & ")"
        Settings.Label77.Text = "Ancho caja de refuerzo suplementario y estribos" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label78.Text = "Ancho caja de mallas" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label83.Text = "Longitud máxima de refuerzo suplementario" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label84.Text = "Extender refuerzo suplementario hasta                         (" & Interaction_diagram_code.IDUnits(8) & ")" & " del borde cuando hayan elementos de borde"
        Settings.ExtensionMallaEBCB.Text = "Extender refuerzo horizontal de malla en elementos de borde una distancia de" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        ' This label only shows the slot 5 name; the coefficients C1 and C3 of the formula are
        ' rescaled in SetActualValues.
        Settings.Label6.Text = "E" & "(" & Interaction_diagram_code.IDUnits(5) & ")" & " = C1*(f'c)^C2 + C3"
        Settings.Label11.Text = "f'c: resistencia a la compresión del concreto" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        Settings.ModuloE_Chart.ChartAreas("ChartArea").AxisX.Title = "f'c" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        Settings.ModuloE_Chart.ChartAreas("ChartArea").AxisY.Title = "E" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        Settings.Label28.Text = "Altura de caja" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label33.Text = "Radio suavizado" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label52.Text = "Distancia del borde izquierdo de la caja al inicio de la viga" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label58.Text = "Altura de flecha de la cota de estribos" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label58.Text = "Radio del círculo que encierra los ejes de vigas" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label51.Text = "Distancia de la caja al eje" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label81.Text = "Barras superiores" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label82.Text = "Barras inferiores" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label57.Text = "Distancia de la caja a la cota de refuerzo inferior" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label54.Text = "Omitir cotas menores que" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label56.Text = "Distancia de la caja a la cota de refuerzo superior" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label53.Text = "Distancia vertical entre cotas" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label53.Text = "Separación de las barras" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        Settings.Label31.Text = "Distancia de la caja al refuerzo superior" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label30.Text = "Distancia de la caja al refuerzo inferior" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.Label85.Text = "Desfase vertical de estribos" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        Settings.GanchoFalsoViga.Text = "Fijar medida de gancho" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        ' Called last, so the labels already show the new unit names when the values are
        ' multiplied.
        SetActualValues()
    End Sub

    ''' <summary>
    ''' Relabels column headers and labels on the main form with the unit names from IDUnits. It
    ''' changes no cell values; only the text around them reflects the new units.
    ''' </summary>
    Public Sub CambiarInterfaceGeneral()
        FormularioPpal.ColGeomDG.Columns(1).HeaderCell.Value = "Alturas" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.ColGeomDG.Columns(2).HeaderCell.Value = "f'c" & " (" & Interaction_diagram_code.IDUnits(5) & ")"
        FormularioPpal.ColGeomDG.Columns(3).HeaderCell.Value = "Sección" & " (" & Interaction_diagram_code.IDUnits(6) & ")"
        FormularioPpal.Traslapo1_Vert_Lb.Text = "Traslapo" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.Traslapo2_Vert_Lb.Text = "Traslapo" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.Long_Barra_Vert_Lb.Text = "Longitud" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.SeparacionE_Vert_LB.Text = "Separación" & " (" & Interaction_diagram_code.IDUnits(7) & ")"
        FormularioPpal.OrdenadaE_Vert_Lb.Text = "Ordenada" & " (" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.ColRefuerzoColocadoDG.Columns(2).HeaderCell.Value = "Longitud" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.ColRefuerzoColocadoDG.Columns(3).HeaderCell.Value = "Yo" & " (" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.EstribosColumnasDG.Columns(2).HeaderCell.Value = "Separación" & " (" & Interaction_diagram_code.IDUnits(7) & ")"
        FormularioPpal.EstribosColumnasDG.Columns(4).HeaderCell.Value = "Yo" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.EstribosColumnasDG.Columns(5).HeaderCell.Value = "Yf" & " (" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.AceroVerticalRequeridoLb.Text = "Acero vertical" & vbCrLf & "requerido" & " (" & Interaction_diagram_code.IDUnits(1) & ")"
        FormularioPpal.AceroVerticalColocadoLB.Text = "Acero vertical" & vbCrLf & "colocado" & " (" & Interaction_diagram_code.IDUnits(1) & ")"

        ' Transverse steel is labeled as area per length, combining slot 1 with slot 0, for
        ' example cm²/m with the defaults.
        FormularioPpal.AceroTransversalRequeridoLb.Text = "Acero transversal 1" & vbCrLf & "requerido" & " (" & Interaction_diagram_code.IDUnits(1) & "/" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.AceroTransversalColocadoLb.Text = "Acero transversal 1" & vbCrLf & "colocado" & " (" & Interaction_diagram_code.IDUnits(1) & "/" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.AceroTransversalRequerido2Lb.Text = "Acero transversal 2" & vbCrLf & "requerido" & " (" & Interaction_diagram_code.IDUnits(1) & "/" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.AceroTransversalColocado2Lb.Text = "Acero transversal 2" & vbCrLf & "colocado" & " (" & Interaction_diagram_code.IDUnits(1) & "/" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.Traslapo1_Horizontal_Lb.Text = "Traslapo" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.Traslapo2_Horizontal_Lb.Text = "Traslapo" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.Long_Barra_Hori_Lb.Text = "Longitud" & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.SeparacionE_Hori_LB.Text = "Separación" & " (" & Interaction_diagram_code.IDUnits(7) & ")"
        FormularioPpal.Label84.Text = "Abscisa" & " (" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.AreaAceroTorsionLb.Text = "Acero longitudinal" & vbCrLf & "adicional requerido" & " (" & Interaction_diagram_code.IDUnits(1) & ")"
        FormularioPpal.RefuerzoColocadoDG.Columns(2).HeaderCell.Value = "Long." & " (" & Interaction_diagram_code.IDUnits(8) & ")"
        FormularioPpal.RefuerzoColocadoDG.Columns(3).HeaderCell.Value = "Long." & " (" & Interaction_diagram_code.IDUnits(0) & ")"

        FormularioPpal.EstribosVigasDG.Columns(2).HeaderCell.Value = "Separación" & " (" & Interaction_diagram_code.IDUnits(7) & ")"
        FormularioPpal.EstribosVigasDG.Columns(5).HeaderCell.Value = "Xo" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.EstribosVigasDG.Columns(7).HeaderCell.Value = "Xf" & " (" & Interaction_diagram_code.IDUnits(0) & ")"
        FormularioPpal.AreaAceroTorsionLb.Text = "Acero longitudinal " & vbNewLine & "adicional requerido" & " (" & Interaction_diagram_code.IDUnits(1) & ")"
    End Sub

    ''' <summary>
    ''' Divides every unit-bearing Settings field by its current factor, turning displayed values
    ''' back into base values; it is the inverse of SetActualValues. It must run while IDUnitsConv
    ''' still holds the factors those values were multiplied by. Each field uses the same slot here
    ''' as in SetActualValues, so a field added to one method must be added to the other with the
    ''' same slot.
    ''' </summary>
    Public Sub ResetSettingValues()
        ' Yield stresses use slot 5. The cover fields below use slot 9, and the bar-text and lap
        ' spacings use slot 8.
        Settings.FyTB.Value = Settings.FyTB.Value / Interaction_diagram_code.IDUnitsConv(5)
        Settings.FyWire.Value = Settings.FyWire.Value / Interaction_diagram_code.IDUnitsConv(5)

        Settings.RecubrimientoTXT.Value = Settings.RecubrimientoTXT.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoVigasTXT.Value = Settings.RecubrimientoVigasTXT.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoMurosTXT.Value = Settings.RecubrimientoMurosTXT.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.Recubrimiento2VigasTB.Value = Settings.Recubrimiento2VigasTB.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoGanchoTB.Value = Settings.RecubrimientoGanchoTB.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.SeparacionTXTvertTB.Value = Settings.SeparacionTXTvertTB.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.SeparacionTraslaposTB.Value = Settings.SeparacionTraslaposTB.Value / Interaction_diagram_code.IDUnitsConv(8)

        ' Box sizes and drawing distances use slot 0.
        Settings.CNiv.Value = Settings.CNiv.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.AnchoCajaEstribosTB.Value = Settings.AnchoCajaEstribosTB.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.EspacioCajasTB.Value = Settings.EspacioCajasTB.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.AlturaCajaSuperiorUD.Value = Settings.AlturaCajaSuperiorUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaATitulosUD.Value = Settings.DistanciaATitulosUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.EntreS.Value = Settings.EntreS.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.BordeinferiorAlRefuerzoUD.Value = Settings.BordeinferiorAlRefuerzoUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaSeccionUD.Value = Settings.DistanciaCotaSeccionUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaMaterialUD.Value = Settings.DistanciaCotaMaterialUD.Value / Interaction_diagram_code.IDUnitsConv(0)

        Settings.RadioConvAlzadoUD.Value = Settings.RadioConvAlzadoUD.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.RadioEncierraTextoUD.Value = Settings.RadioEncierraTextoUD.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.RadioConvSeccionUD.Value = Settings.RadioConvSeccionUD.Value / Interaction_diagram_code.IDUnitsConv(9)

        Settings.SBVerticalesTB.Value = Settings.SBVerticalesTB.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.DistanciaCotaATraslapoUD.Value = Settings.DistanciaCotaATraslapoUD.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.AnchoFlechaEstribosUD.Value = Settings.AnchoFlechaEstribosUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.EstriboABarraUD.Value = Settings.EstriboABarraUD.Value / Interaction_diagram_code.IDUnitsConv(9)

        Settings.RadioEjeSeccionUD.Value = Settings.RadioEjeSeccionUD.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.DistanciaSeccionACotaExternaUD.Value = Settings.DistanciaSeccionACotaExternaUD.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.DistanciaSeccionACotaRefUD.Value = Settings.DistanciaSeccionACotaRefUD.Value / Interaction_diagram_code.IDUnitsConv(9)
        Settings.SeccionAEjeUD.Value = Settings.SeccionAEjeUD.Value / Interaction_diagram_code.IDUnitsConv(9)

        Settings.AnchoCajaSUPLMTB.Value = Settings.AnchoCajaSUPLMTB.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.AnchoCajaMallasTB.Value = Settings.AnchoCajaMallasTB.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.SuplementarioMaxUD.Value = Settings.SuplementarioMaxUD.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.ReducirHorizontalMurosUD.Value = Settings.ReducirHorizontalMurosUD.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.ExtensionMallaEBUD.Value = Settings.ExtensionMallaEBUD.Value / Interaction_diagram_code.IDUnitsConv(8)

        ' C1 is scaled by the square root of the slot 5 factor k, not by k itself. If E and f'c
        ' both scale by k, then k*E = (C1*k^0.5)*(k*f'c)^0.5 + k*C3 holds when C2 is 0.5, so C3
        ' takes k and C1 takes k^0.5. The exponent binds before the division, so this divides by
        ' k^0.5.
        Settings.C1UD.Value = Settings.C1UD.Value / Interaction_diagram_code.IDUnitsConv(5) ^ (0.5)
        Settings.C3UD.Value = Settings.C3UD.Value / Interaction_diagram_code.IDUnitsConv(5)

        Settings.AlturaCajaViga.Value = Settings.AlturaCajaViga.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.SuaveVigasUD.Value = Settings.SuaveVigasUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.Dist1Vigas.Value = Settings.Dist1Vigas.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.AlturaFlechaEstribosUD.Value = Settings.AlturaFlechaEstribosUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.RadioEjeViga.Value = Settings.RadioEjeViga.Value / Interaction_diagram_code.IDUnitsConv(0)

        Settings.CajaAEjeViga.Value = Settings.CajaAEjeViga.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaATraslapoSUPUD.Value = Settings.DistanciaCotaATraslapoSUPUD.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.DistanciaCotaATraslapoINFUD.Value = Settings.DistanciaCotaATraslapoINFUD.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.CajaACotaRefInfUD.Value = Settings.CajaACotaRefInfUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.OmitirCotaBeamUD.Value = Settings.OmitirCotaBeamUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.CajaACotaRefSupUD.Value = Settings.CajaACotaRefSupUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaVerticalCotasVigasUD.Value = Settings.DistanciaVerticalCotasVigasUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.SeparacionBarrasVigas.Value = Settings.SeparacionBarrasVigas.Value / Interaction_diagram_code.IDUnitsConv(8)
        Settings.CajaARefSupUD.Value = Settings.CajaARefSupUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.CajaARefInfUD.Value = Settings.CajaARefInfUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.DesfaceEstribosVigasUD.Value = Settings.DesfaceEstribosVigasUD.Value / Interaction_diagram_code.IDUnitsConv(0)
        Settings.GanchoFalsoVigaUD.Value = Settings.GanchoFalsoVigaUD.Value / Interaction_diagram_code.IDUnitsConv(8)

        ' For each bar row of the Settings grid, column 2 is an area in slot 1 and columns 3 to 8
        ' are lengths in slot 8. This matches the headers set in CambiarInterfaceSettings.
        For i = 0 To Settings.DG.RowCount - 1
            Settings.DG.Rows(i).Cells(2).Value = Settings.DG.Rows(i).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(1)
            For j = 3 To 8
                Settings.DG.Rows(i).Cells(j).Value = Settings.DG.Rows(i).Cells(j).Value / Interaction_diagram_code.IDUnitsConv(8)
            Next
        Next

        ' AddBarsToUD runs after the bar table is rescaled, so it works from the converted rows.
        Settings.AddBarsToUD()

    End Sub
    ''' <summary>
    ''' Multiplies every Settings field by its current factor, the exact mirror of
    ''' ResetSettingValues. Running it twice without a reset in between scales the fields twice: a
    ''' cover of 0.05 with factor 100 becomes 5 and then 500.
    ''' </summary>
    Public Sub SetActualValues() 'Esta función se debe llamar después de la función CambiarInterfaceSettings()
        Settings.FyTB.Value = Settings.FyTB.Value * Interaction_diagram_code.IDUnitsConv(5)
        Settings.FyWire.Value = Settings.FyWire.Value * Interaction_diagram_code.IDUnitsConv(5)

        Settings.RecubrimientoTXT.Value = Settings.RecubrimientoTXT.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoVigasTXT.Value = Settings.RecubrimientoVigasTXT.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoMurosTXT.Value = Settings.RecubrimientoMurosTXT.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.Recubrimiento2VigasTB.Value = Settings.Recubrimiento2VigasTB.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RecubrimientoGanchoTB.Value = Settings.RecubrimientoGanchoTB.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.SeparacionTXTvertTB.Value = Settings.SeparacionTXTvertTB.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.SeparacionTraslaposTB.Value = Settings.SeparacionTraslaposTB.Value * Interaction_diagram_code.IDUnitsConv(8)

        Settings.CNiv.Value = Settings.CNiv.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.AnchoCajaEstribosTB.Value = Settings.AnchoCajaEstribosTB.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.EspacioCajasTB.Value = Settings.EspacioCajasTB.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.AlturaCajaSuperiorUD.Value = Settings.AlturaCajaSuperiorUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaATitulosUD.Value = Settings.DistanciaATitulosUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.EntreS.Value = Settings.EntreS.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.BordeinferiorAlRefuerzoUD.Value = Settings.BordeinferiorAlRefuerzoUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaSeccionUD.Value = Settings.DistanciaCotaSeccionUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaMaterialUD.Value = Settings.DistanciaCotaMaterialUD.Value * Interaction_diagram_code.IDUnitsConv(0)

        Settings.RadioConvAlzadoUD.Value = Settings.RadioConvAlzadoUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RadioEncierraTextoUD.Value = Settings.RadioEncierraTextoUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RadioConvSeccionUD.Value = Settings.RadioConvSeccionUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.SBVerticalesTB.Value = Settings.SBVerticalesTB.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.DistanciaCotaATraslapoUD.Value = Settings.DistanciaCotaATraslapoUD.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.AnchoFlechaEstribosUD.Value = Settings.AnchoFlechaEstribosUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.EstriboABarraUD.Value = Settings.EstriboABarraUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.RadioEjeSeccionUD.Value = Settings.RadioEjeSeccionUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.DistanciaSeccionACotaExternaUD.Value = Settings.DistanciaSeccionACotaExternaUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.DistanciaSeccionACotaRefUD.Value = Settings.DistanciaSeccionACotaRefUD.Value * Interaction_diagram_code.IDUnitsConv(9)
        Settings.SeccionAEjeUD.Value = Settings.SeccionAEjeUD.Value * Interaction_diagram_code.IDUnitsConv(9)

        Settings.AnchoCajaSUPLMTB.Value = Settings.AnchoCajaSUPLMTB.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.AnchoCajaMallasTB.Value = Settings.AnchoCajaMallasTB.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.SuplementarioMaxUD.Value = Settings.SuplementarioMaxUD.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.ReducirHorizontalMurosUD.Value = Settings.ReducirHorizontalMurosUD.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.ExtensionMallaEBUD.Value = Settings.ExtensionMallaEBUD.Value * Interaction_diagram_code.IDUnitsConv(8)

        ' Multiplied by k^0.5 to keep the E formula consistent; this is the inverse of the
        ' division in ResetSettingValues.
        Settings.C1UD.Value = Settings.C1UD.Value * Interaction_diagram_code.IDUnitsConv(5) ^ (0.5)
        Settings.C3UD.Value = Settings.C3UD.Value * Interaction_diagram_code.IDUnitsConv(5)

        Settings.AlturaCajaViga.Value = Settings.AlturaCajaViga.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.SuaveVigasUD.Value = Settings.SuaveVigasUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.Dist1Vigas.Value = Settings.Dist1Vigas.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.AlturaFlechaEstribosUD.Value = Settings.AlturaFlechaEstribosUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.RadioEjeViga.Value = Settings.RadioEjeViga.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.CajaAEjeViga.Value = Settings.CajaAEjeViga.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaCotaATraslapoSUPUD.Value = Settings.DistanciaCotaATraslapoSUPUD.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.DistanciaCotaATraslapoINFUD.Value = Settings.DistanciaCotaATraslapoINFUD.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.CajaACotaRefInfUD.Value = Settings.CajaACotaRefInfUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.OmitirCotaBeamUD.Value = Settings.OmitirCotaBeamUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.CajaACotaRefSupUD.Value = Settings.CajaACotaRefSupUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DistanciaVerticalCotasVigasUD.Value = Settings.DistanciaVerticalCotasVigasUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.SeparacionBarrasVigas.Value = Settings.SeparacionBarrasVigas.Value * Interaction_diagram_code.IDUnitsConv(8)
        Settings.CajaARefSupUD.Value = Settings.CajaARefSupUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.CajaARefInfUD.Value = Settings.CajaARefInfUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.DesfaceEstribosVigasUD.Value = Settings.DesfaceEstribosVigasUD.Value * Interaction_diagram_code.IDUnitsConv(0)
        Settings.GanchoFalsoVigaUD.Value = Settings.GanchoFalsoVigaUD.Value * Interaction_diagram_code.IDUnitsConv(8)

        ' Same pairing of columns to slots as in ResetSettingValues: column 2 uses slot 1 and
        ' columns 3 to 8 use slot 8.
        For i = 0 To Settings.DG.RowCount - 1
            Settings.DG.Rows(i).Cells(2).Value = Settings.DG.Rows(i).Cells(2).Value * Interaction_diagram_code.IDUnitsConv(1)
            For j = 3 To 8
                Settings.DG.Rows(i).Cells(j).Value = Settings.DG.Rows(i).Cells(j).Value * Interaction_diagram_code.IDUnitsConv(8)
            Next
        Next
        Settings.AddBarsToUD()
    End Sub

    ''' <summary>
    ''' Converts one group of grids, chosen by Nombre, back to base values. It then sets every
    ''' factor to 1 and saves the real factors in UnitsRestore, so code that runs afterwards reads
    ''' base values with base factors. A Nombre other than Columnas, Vigas or Estribos converts no
    ''' grid but still resets the factors. It must be followed by DataGridSelectedUnits; a second
    ''' call before that would copy the 1s into UnitsRestore and lose the real factors.
    ''' </summary>
    Public Sub DataGridStandardUnits(Nombre As String)
        Dim curcell As Object
        If Nombre = "Columnas" Then
            ' The current cell is saved before the rewrite and restored after it, so the selection
            ' ends where it was.
            curcell = FormularioPpal.ColGeomDG.CurrentCell
            For j = 0 To FormularioPpal.ColGeomDG.RowCount - 1
                FormularioPpal.ColGeomDG.Rows(j).Cells(1).Value = FormularioPpal.ColGeomDG.Rows(j).Cells(1).Value / Interaction_diagram_code.IDUnitsConv(0)
                ' Column 1 is always divided by slot 0, while column 2, scaled by slot 5, is
                ' skipped when blank. CStr gives an empty string both for Nothing and for empty
                ' text.
                If CStr(FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value) <> "" Then
                    FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value = FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(5)
                End If
            Next
            FormularioPpal.ColGeomDG.CurrentCell = curcell
        ElseIf Nombre = "Vigas" Then
            curcell = FormularioPpal.BeamGeomDG.CurrentCell
            ' BeamGeomDG is walked by column, and each row holds a different quantity. Row 0 is
            ' always divided by slot 0. Rows 1 and 2 use slot 9, row 4 slot 0 and row 5 slot 5,
            ' each only when not blank. Row 3 is left as it is, and the grid needs at least six
            ' rows for Rows(5) to exist.
            For k = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1
                FormularioPpal.BeamGeomDG.Rows(0).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(0).Cells(k).Value / Interaction_diagram_code.IDUnitsConv(0)
                If CStr(FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value / Interaction_diagram_code.IDUnitsConv(9)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value / Interaction_diagram_code.IDUnitsConv(9)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value / Interaction_diagram_code.IDUnitsConv(0)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value / Interaction_diagram_code.IDUnitsConv(5)
                End If
            Next
            FormularioPpal.BeamGeomDG.CurrentCell = curcell

            ' Placed bars: column 2 is a bar length in slot 8 and column 3 a position in slot 0,
            ' both converted without a blank check.
            curcell = FormularioPpal.RefuerzoColocadoDG.CurrentCell
            For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(2).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(8)
                FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value / Interaction_diagram_code.IDUnitsConv(0)
            Next
            FormularioPpal.RefuerzoColocadoDG.CurrentCell = curcell

            curcell = FormularioPpal.EstribosVigasDG.CurrentCell
            For i = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                ' Stirrup rows: column 2 is a spacing in slot 7, and columns 5 and 7 are start and
                ' end positions in slot 0.
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value / Interaction_diagram_code.IDUnitsConv(7)
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value / Interaction_diagram_code.IDUnitsConv(0)
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value / Interaction_diagram_code.IDUnitsConv(0)
            Next
            FormularioPpal.EstribosVigasDG.CurrentCell = curcell
        ElseIf Nombre = "Estribos" Then
            curcell = DistribuirEstribos.DG.CurrentCell
            For k = 0 To DistribuirEstribos.DG.RowCount - 1
                ' In the DistribuirEstribos grid, columns 3, 7 and 11 are spacings in slot 7, each
                ' converted only when not blank.
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(3).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(3).Value = DistribuirEstribos.DG.Rows(k).Cells(3).Value / Interaction_diagram_code.IDUnitsConv(7)
                End If
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(7).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(7).Value = DistribuirEstribos.DG.Rows(k).Cells(7).Value / Interaction_diagram_code.IDUnitsConv(7)
                End If
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(11).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(11).Value = DistribuirEstribos.DG.Rows(k).Cells(11).Value / Interaction_diagram_code.IDUnitsConv(7)
                End If
            Next
            DistribuirEstribos.DG.CurrentCell = curcell
        End If
        ' The real factors are copied out before being set to 1, so the copy always holds the
        ' values the grids above were just divided by.
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            UnitsRestore(i) = Interaction_diagram_code.IDUnitsConv(i)
            Interaction_diagram_code.IDUnitsConv(i) = 1
        Next
    End Sub

    ''' <summary>
    ''' Undoes DataGridStandardUnits for the same Nombre. The saved factors go back into IDUnitsConv
    ''' first, and then the same cells are multiplied by them, with the same blank-cell skips.
    ''' Example: a height of 3 shown with slot 0 factor 100 reads 300. The standard call leaves 3
    ''' with factor 1, and this call restores factor 100 and shows 300 again.
    ''' </summary>
    Public Sub DataGridSelectedUnits(Nombre As String)
        ' The restore must come before the multiply loops; with the factors still at 1 the cells
        ' would be left in base values.
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            Interaction_diagram_code.IDUnitsConv(i) = UnitsRestore(i)
        Next

        ' Unlike DataGridStandardUnits, this method does not save and restore CurrentCell around
        ' its edits.
        If Nombre = "Columnas" Then
            For j = 0 To FormularioPpal.ColGeomDG.RowCount - 1
                FormularioPpal.ColGeomDG.Rows(j).Cells(1).Value = FormularioPpal.ColGeomDG.Rows(j).Cells(1).Value * Interaction_diagram_code.IDUnitsConv(0)
                If CStr(FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value) <> "" Then
                    FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value = FormularioPpal.ColGeomDG.Rows(j).Cells(2).Value * Interaction_diagram_code.IDUnitsConv(5)
                End If
            Next
        ElseIf Nombre = "Vigas" Then
            For k = 0 To FormularioPpal.BeamGeomDG.ColumnCount - 1
                FormularioPpal.BeamGeomDG.Rows(0).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(0).Cells(k).Value * Interaction_diagram_code.IDUnitsConv(0)
                If CStr(FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(1).Cells(k).Value * Interaction_diagram_code.IDUnitsConv(9)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(2).Cells(k).Value * Interaction_diagram_code.IDUnitsConv(9)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(4).Cells(k).Value * Interaction_diagram_code.IDUnitsConv(0)
                End If
                If CStr(FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value) <> "" Then
                    FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value = FormularioPpal.BeamGeomDG.Rows(5).Cells(k).Value * Interaction_diagram_code.IDUnitsConv(5)
                End If
            Next
            For i = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(2).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(2).Value * Interaction_diagram_code.IDUnitsConv(8)
                FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value = FormularioPpal.RefuerzoColocadoDG.Rows(i).Cells(3).Value * Interaction_diagram_code.IDUnitsConv(0)
            Next
            For i = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(2).Value * Interaction_diagram_code.IDUnitsConv(7)
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(5).Value * Interaction_diagram_code.IDUnitsConv(0)
                FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value = FormularioPpal.EstribosVigasDG.Rows(i).Cells(7).Value * Interaction_diagram_code.IDUnitsConv(0)
            Next
        ElseIf Nombre = "Estribos" Then
            For k = 0 To DistribuirEstribos.DG.RowCount - 1
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(3).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(3).Value = DistribuirEstribos.DG.Rows(k).Cells(3).Value * Interaction_diagram_code.IDUnitsConv(7)
                End If
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(7).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(7).Value = DistribuirEstribos.DG.Rows(k).Cells(7).Value * Interaction_diagram_code.IDUnitsConv(7)
                End If
                If CStr(DistribuirEstribos.DG.Rows(k).Cells(11).Value) <> "" Then
                    DistribuirEstribos.DG.Rows(k).Cells(11).Value = DistribuirEstribos.DG.Rows(k).Cells(11).Value * Interaction_diagram_code.IDUnitsConv(7)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only selects options in the combos; nothing is converted until Aceptar_Click reads these
    ''' indexes. The indexes must stay in step with the factor tables there: slot 5 index 3 gives
    ''' 142.86, and slot 10 index 1 gives 2.205.
    ''' </summary>
    Public Sub UsUnits_Click(sender As Object, e As EventArgs) Handles UsUnits.Click
        LongCB_0.SelectedIndex = 2
        AreaCB_1.SelectedIndex = 3
        IneciaCB_2.SelectedIndex = 3
        FuerzaCB_3.SelectedIndex = 2
        MomentosCB_4.SelectedIndex = 3
        EsfuerzosCB_5.SelectedIndex = 3
        SeccCB_6.SelectedIndex = 3
        Estribos_7.SelectedIndex = 3
        Refuerzos_8.SelectedIndex = 3
        Secciones2_9.SelectedIndex = 3
        PesoR_10.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Each index chosen here is the option whose factor is 1 in Aceptar_Click, so accepting this
    ''' preset shows base values unchanged. SetDefaultUnits selects the same indexes.
    ''' </summary>
    Public Sub MKS_Click(sender As Object, e As EventArgs) Handles MKS.Click
        LongCB_0.SelectedIndex = 0
        AreaCB_1.SelectedIndex = 1
        IneciaCB_2.SelectedIndex = 0
        FuerzaCB_3.SelectedIndex = 0
        MomentosCB_4.SelectedIndex = 0
        EsfuerzosCB_5.SelectedIndex = 2
        SeccCB_6.SelectedIndex = 1
        Estribos_7.SelectedIndex = 0
        Refuerzos_8.SelectedIndex = 0
        Secciones2_9.SelectedIndex = 0
        PesoR_10.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same as MKS except that slots 3 and 4 use index 1, whose factor is 9.8, so a base force of
    ''' 10 shows as 98 after Aceptar_Click.
    ''' </summary>
    Public Sub Internacional_Click(sender As Object, e As EventArgs) Handles Internacional.Click
        LongCB_0.SelectedIndex = 0
        AreaCB_1.SelectedIndex = 1
        IneciaCB_2.SelectedIndex = 0
        FuerzaCB_3.SelectedIndex = 1
        MomentosCB_4.SelectedIndex = 1
        EsfuerzosCB_5.SelectedIndex = 2
        SeccCB_6.SelectedIndex = 1
        Estribos_7.SelectedIndex = 0
        Refuerzos_8.SelectedIndex = 0
        Secciones2_9.SelectedIndex = 0
        PesoR_10.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Returns combos, factors and names to the base state in one step. It selects the MKS indexes,
    ''' sets every factor to 1 and writes the matching base names directly instead of going through
    ''' Aceptar_Click. Because of that, no grid or field is rescaled, and values already shown in
    ''' other units are left as they are.
    ''' </summary>
    Public Sub SetDefaultUnits()
        LongCB_0.SelectedIndex = 0
        AreaCB_1.SelectedIndex = 1
        IneciaCB_2.SelectedIndex = 0
        FuerzaCB_3.SelectedIndex = 0
        MomentosCB_4.SelectedIndex = 0
        EsfuerzosCB_5.SelectedIndex = 2
        SeccCB_6.SelectedIndex = 1
        Estribos_7.SelectedIndex = 0
        Refuerzos_8.SelectedIndex = 0
        Secciones2_9.SelectedIndex = 0
        PesoR_10.SelectedIndex = 0

        ' Every factor goes to 1 here, which agrees with the combo indexes just selected, since
        ' each of them maps to factor 1 in Aceptar_Click.
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            Interaction_diagram_code.IDUnitsConv(i) = 1
        Next

        Interaction_diagram_code.IDUnits(0) = "m"
        Interaction_diagram_code.IDUnits(1) = "cm²"
        Interaction_diagram_code.IDUnits(2) = "m⁴"
        Interaction_diagram_code.IDUnits(3) = "Tonf"
        Interaction_diagram_code.IDUnits(4) = "Tonf-m"
        Interaction_diagram_code.IDUnits(5) = "MPa"
        Interaction_diagram_code.IDUnits(6) = "cm"
        Interaction_diagram_code.IDUnits(7) = "m"
        Interaction_diagram_code.IDUnits(8) = "m"
        Interaction_diagram_code.IDUnits(9) = "m"
        Interaction_diagram_code.IDUnits(10) = "kgf"

        ' The main form label gets the same comma-joined list that CambiarInterfaceI_DIag builds,
        ' prefixed by Unidades; the I_DIAG label below is rebuilt without the prefix.
        FormularioPpal.UnitsLabel.Text = "Unidades: "
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            If i = UBound(Interaction_diagram_code.IDUnits) Then
                FormularioPpal.UnitsLabel.Text = FormularioPpal.UnitsLabel.Text & Interaction_diagram_code.IDUnits(i)
            Else
                FormularioPpal.UnitsLabel.Text = FormularioPpal.UnitsLabel.Text & Interaction_diagram_code.IDUnits(i) & ", "
            End If

        Next

        I_DIAG.UnitsLB.Text = ""
        For i = 0 To UBound(Interaction_diagram_code.IDUnits)
            If i = UBound(Interaction_diagram_code.IDUnits) Then
                I_DIAG.UnitsLB.Text = I_DIAG.UnitsLB.Text & Interaction_diagram_code.IDUnits(i)
            Else
                I_DIAG.UnitsLB.Text = I_DIAG.UnitsLB.Text & Interaction_diagram_code.IDUnits(i) & ", "
            End If
        Next
    End Sub
End Class
