Imports devDept.CustomControls

Partial Public Class SeccionElementoVertical
    Inherits System.Windows.Forms.Form

    'AddHookClick=0: no se han hecho clicks
    'AddHookClick=1: se hizo un click
    'AddHookClick=2: se hicieron dos clicks

    Private Sub AddHook_Click(sender As Object, e As EventArgs) Handles AddHook2.Click, AddHook.Click, AddHookR.Click, AddHookR2.Click
        Try 'AddHook2 en !Click
            If AddHookFunction = False Then 'Si no se esta agregando el gancho
                ' Hook mode and bar mode are exclusive: turning one on turns the other off.
                AddHookFunction = True 'La variable toma el valor True en la funcion
                AddBarFunction = False
                StatusLabel.Text = "Para comenzar a agregar un gancho haga click en una barra existente y para cerrarlo, haga click en otra barra. Presiones ESC para dejar de añadir ganchos"
                'AddHook: en L//AddHookR: en R
                If sender.Name = "AddHook" Or sender.Name = "AddHookR" Then AddHookDirection = 1 Else AddHookDirection = 2

            Else   'Caso contrario
                AddHookFunction = False 'La variable toma el valor False en la funcion
                StatusLabel.Text = "Listo"
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BarTypes_Click(sender As Object, e As EventArgs) Handles BarTypes.Click, BarTypes2.Click
        Dim max As Integer 'Almacena el valor maximo de las barras
        Try
            TipologiasVerticales.TipologiasCB.Items.Clear() 'Limpia el combobox del formulario de las tipologias

            Dim z() As String = Split(S10(SeccionesCB2.SelectedIndex), ",")  'Almacena los string de las barras definidas en la tipologia

            For i = 0 To RDataGrid.RowCount - 1 'Determina el numero maximo de barras en el datagrid
                If max < RDataGrid.Rows(i).Cells(2).Value Then
                    max = RDataGrid.Rows(i).Cells(2).Value
                End If
            Next

            ' Leaving here matters: with max 0, z would be resized to no entries and removing the
            ' trailing comma below would fail.
            If max = 0 Then
                MsgBox("Sin refuerzo", MsgBoxStyle.Exclamation)
                Exit Sub
            End If


            ' Pads with "0" when the grid refers to more bars than are stored. For example, with 3
            ' stored entries and max 5, z becomes 3 entries plus "0","0". ReDim Preserve leaves
            ' new slots as Nothing, which compares equal to "".
            If max > UBound(z) + 1 Then 'Si el numero maximo de barras en el datagrid es mayor a las barras definidas en la tipologia
                ReDim Preserve z(max - 1) 'Redifine el vector de z con los nuevos datos
                For i = 0 To UBound(z)
                    If z(i) = "" Then z(i) = "0"
                Next

            End If

            ' Truncates when the grid has fewer bars than are stored, so z always ends with
            ' exactly max entries.
            If max < UBound(z) + 1 Then 'Si el numero maximo de barras en el datagrid es menor a las barras definidas en la tipologia
                ReDim Preserve z(max - 1) 'Redifine el vector de z con los nuevos datos
            End If

            ' Cleared first because += appends; a Nothing string concatenates as empty.
            S10(SeccionesCB2.SelectedIndex) = Nothing

            For j = 0 To UBound(z) 'Para cada valor del vector z

                S10(SeccionesCB2.SelectedIndex) += z(j) + "," 'Almacena nuevamente los datos en la posición S10(SeccionesCB2.SelectedIndex), deberia ser la posicion del Combo
                TipologiasVerticales.TipologiasCB.Items.Add(j + 1) 'Agrega el numero de barras al combobox

            Next
            ' Strips the last comma. For example, "1,2,0,0," becomes "1,2,0,0". This is never
            ' empty, because max is at least 1 here.
            S10(SeccionesCB2.SelectedIndex) = S10(SeccionesCB2.SelectedIndex).Remove(S10(SeccionesCB2.SelectedIndex).Length - 1) 'Borra la última coma en la posición S10

            TipologiasVerticales.ShowDialog() 'Muestra el formulario de tipologias verticales

        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddBar_Click(sender As Object, e As EventArgs) Handles LibreToolStripMenuItem.Click, LibreToolStripMenuItem2.Click
        Try
            If AddBarFunction = False Then 'Si no se esta agregando la barra
                ' Resets the hook click count so a half-made hook does not carry over into bar
                ' mode.
                AddHookClick = 0 'El click del gancho toma el valor de 0 en la funcion
                AddBarFunction = True 'La variable de la barra toma el valor de True en la funcion
                AddHookFunction = False
                StatusLabel.Text = "Haga click en la sección para agregar una barra. Presiones ESC para dejar de añadir barras"
            Else
                AddBarFunction = False 'La variable de la barra toma el valor de False en la funcion
                StatusLabel.Text = "Listo"
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub EliminarBarra_Click(sender As Object, e As EventArgs) Handles EliminarBarra.Click
        Try
            ' The bar's X,Y pair is recorded before the row is removed, because CurrentRow no
            ' longer points at it afterwards. With no current row this throws and the Catch
            ' ignores the click.
            BarraEliminada.Add(RDataGrid.Rows(RDataGrid.CurrentRow.Index).Cells(0).Value & "," & RDataGrid.Rows(RDataGrid.CurrentRow.Index).Cells(1).Value)
            RDataGrid.Rows.Remove(RDataGrid.CurrentRow)
            Cpanel.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EliminarGancho_Click(sender As Object, e As EventArgs) Handles EliminarGancho.Click
        Try
            HDataGrid.Rows.Remove(HDataGrid.CurrentRow)
            Cpanel.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Crear_Click(sender As Object, e As EventArgs) Handles Crear.Click, Crear2.Click
        Try
            ' The name field is only shown when creating from the structure window.
            If ParentForm = "Estructura" Then
                CrearSeccion.Nombre.Show()
                CrearSeccion.NombreLb.Show()
            Else
                CrearSeccion.Nombre.Hide()
                CrearSeccion.NombreLb.Hide()
            End If
            CrearSeccion.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColumnSection_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs on every Show, so deleted bars, zoom and section-change state never carry over from
        ' an earlier opening.
        BarraEliminada.Clear() 'Limpia las barras que habian sido eliminadas en otras secciones
        ChangingSection = False 'Declara que no se esta cambiando de sección
        FontSize1 = 0 'El Font Size es Cero
        SectionZoom = False

        'Desactiva las ventanas cuando esta en modo revisión
        If Accesovb.ReviewMode = True Then
            ToolStrip.Enabled = False
            ClickDerechoSeccion.Enabled = False
            RDataGrid.Enabled = False
            HDataGrid.Enabled = False
            FastAdd.Enabled = False
            EliminarBarra.Enabled = False
            FastAddHook.Enabled = False
            EliminarGancho.Enabled = False
        Else
            ToolStrip.Enabled = True
            ClickDerechoSeccion.Enabled = True
            RDataGrid.Enabled = True
            HDataGrid.Enabled = True
            FastAdd.Enabled = True
            EliminarBarra.Enabled = True
            FastAddHook.Enabled = True
            EliminarGancho.Enabled = True
        End If

        ' The ribbon tab is set in both branches, so leaving review mode re-enables it; the
        ' controls above are likewise re-enabled outside review mode.
        If Accesovb.ReviewMode = True Then RibbonTab1.Enabled = False Else RibbonTab1.Enabled = True ' Ribbon tab

        RDataGrid.Columns(0).HeaderText = "X (" & IDUnits(9) & ")"
        RDataGrid.Columns(1).HeaderText = "Y (" & IDUnits(9) & ")"
        HDataGrid.Columns(0).HeaderText = "X1 (" & IDUnits(9) & ")"
        HDataGrid.Columns(1).HeaderText = "Y1 (" & IDUnits(9) & ")"
        HDataGrid.Columns(2).HeaderText = "X2 (" & IDUnits(9) & ")"
        HDataGrid.Columns(3).HeaderText = "Y2 (" & IDUnits(9) & ")"

        If ParentForm = "Columnas" Then 'Si la pestaña fue llamada desde el Form de Columnas
            ' Checked goes to False and then True so that it changes even when it was already
            ' True, which raises CheckedChanged.
            OcultarFiguracion.Checked = False
            OcultarFiguracion.Enabled = False
            OcultarFiguracion.Checked = True
            RestaurarFiguracionTrans.Enabled = True
            Cotas_Ejes.Enabled = True
            ColName.Hide()

        Else
            OcultarFiguracion.Checked = True
            OcultarFiguracion.Enabled = True
            RestaurarFiguracionTrans.Enabled = False
            Cotas_Ejes.Enabled = False
            ColName.Show()
        End If

        ' ParentForm and iSWall must already be set, since LoadSections picks its data source and
        ' visible buttons from them.
        LoadSections()

    End Sub


    Private Sub Estribos_Click(sender As Object, e As EventArgs) Handles Estribos.Click, Estribos2.Click
        'Formulario para escoger estribos y vars
        Try
            'Determina si hay refuerzo en el datagrid
            If RDataGrid.RowCount = 0 Then 'Si no hay refuerzo
                MsgBox("Sin refuerzo", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            'Si se esta en una sección circular
            If S11(SeccionesCB2.SelectedIndex) = "Concrete Circle" Then
                MsgBox("La sección circular tiene por defecto un estribo circular cerrado y no se permite añadir otro tipo de estribos", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            'Si no tiene estribos y no es una personalizada
            If S11(SeccionesCB2.SelectedIndex) <> "Personalizada" And S13(SeccionesCB2.SelectedIndex) = Nothing And iSWall = "" Then
                Dim msgresult As MsgBoxResult = MsgBox("La sección ya cuenta con un estribo. Al continuar se eliminará el estribo y podrá agregar los estribos que requiera. ¿Desea continuar?", MsgBoxStyle.YesNo)
                If msgresult = MsgBoxResult.Yes Then
                    AdicionarEstribosVert.Show()
                End If
            Else
                AdicionarEstribosVert.Show()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Sub LoadSections()
        'Recibe toda la lista de secciones del documento y abre el form  

        Try
            'Define que no se habiliten los otros elementos si no es necesario
            If iSWall = "" Then
                ' Bars from other elements can only be added for walls, so the button and its
                ' separator are hidden otherwise.
                AgregarBarrasDeOtrosElementosToolStripMenuItem2.Visible = False
                ToolStripSeparator5.Visible = False
            Else
                AgregarBarrasDeOtrosElementosToolStripMenuItem2.Visible = True
                ToolStripSeparator5.Visible = True
            End If

            Dim s46Temp() As String
            If ParentForm = "Columnas" Then
                S9 = Split(Av_Vertical(9, ColumnIndex), "-")
                S10 = Split(Av_Vertical(10, ColumnIndex), "-")
                S11 = Split(Av_Vertical(11, ColumnIndex), "-")
                S12 = Split(Av_Vertical(12, ColumnIndex), "-")
                S13 = Split(Av_Vertical(13, ColumnIndex), "-")
                S14 = Split(Av_Vertical(14, ColumnIndex), "-")
                S15 = Split(Av_Vertical(15, ColumnIndex), "-")
                S16 = Split(Av_Vertical(16, ColumnIndex), "-")
                S17 = Split(Av_Vertical(17, ColumnIndex), "-")
                S18 = Split(Av_Vertical(18, ColumnIndex), "-")
                s46Temp = Split(Av_Vertical(46, ColumnIndex), ";") 'Grosor columnas
                ' Column 46 holds ";;" groups joined by "-", one per section. If it has no ";" at
                ' all, it is rebuilt empty. For example, 3 sections give ";;-;;-;;".
                If UBound(s46Temp) = 0 Then 'Si hay errores de tamano se reinicia la barra de grosores
FillGrosores:
                    Av_Vertical(46, ColumnIndex) = Nothing
                    For i = 0 To UBound(S9)
                        Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex) & ";;-"
                    Next
                    Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex).Remove(Av_Vertical(46, ColumnIndex).Length - 1)
                End If
                S46 = Split(Av_Vertical(46, ColumnIndex), "-")

                'Si hay un error con las secciones y la información de la vertical la reinicia
                If Not UBound(S46) = UBound(S9) Then
                    Av_Vertical(46, ColumnIndex) = Nothing
                    GoTo FillGrosores
                End If

            Else
                ' Split of an empty string gives one "" entry, which is what marks "no sections".
                ' DefaultColSection must fill SeccionesVertEstructura, or this loop never ends.
                Do
                    S9 = Split(SeccionesVertEstructura(0), "-") 'Cargar secciones
                    S10 = Split(SeccionesVertEstructura(1), "-")
                    S11 = Split(SeccionesVertEstructura(2), "-")
                    S12 = Split(SeccionesVertEstructura(3), "-")
                    S13 = Split(SeccionesVertEstructura(4), "-")
                    S14 = Split(SeccionesVertEstructura(5), "-")
                    S15 = Split(SeccionesVertEstructura(6), "-")
                    S16 = Split(SeccionesVertEstructura(7), "-")
                    S17 = Split(SeccionesVertEstructura(8), "-")
                    S18 = Split(SeccionesVertEstructura(9), "-")
                    S46 = Split(SeccionesVertEstructura(10), "-") 'POSICION CAMBIADA GIRO
                    S_Name = Split(SeccionesVertEstructura(11), "-") 'Cargar secciones
                    If UBound(S9) = 0 And S9(0) = "" Then Call DefaultColSection()
                Loop Until UBound(S9) <> 0 Or S9(0) <> ""
            End If

            SectionIndex = -1 'Las tablas aún no tienen sección cargada
            SeccionesCB2.Items.Clear() 'Limpia el combobox de secciones para que no aparezcan secciones duplicadas

            'Guarda los datos de las secciones, haciendo una corrección de las particularidades del documento
            For i = 0 To UBound(S14)

                Dim pos() As String, dim1 As String  'Arreglo para dividir las coordenadas

                ' "AxB" and "ɸD" sizes are converted with IDUnitsConv(6) and rounded to 5
                ' decimals. For example, "30x50" with a factor of 10 shows "300x500". Any other
                ' text is shown as stored.
                If InStr(S14(i), "x") > 0 Then
                    pos = Split(S14(i), "x") 'Almacena en un arreglo que se va a separar por la x
                    dim1 = Math.Round(pos(0) * IDUnitsConv(6), 5) & "x" & Math.Round(pos(1) * IDUnitsConv(6), 5)
                ElseIf InStr(S14(i), "ɸ") > 0 Then
                    pos = Split(S14(i), "ɸ") 'Almacena en un arreglo que se va a separar por el simbolo ɸ
                    dim1 = "ɸ" & Math.Round(pos(1) * IDUnitsConv(6), 5)
                Else
                    dim1 = S14(i)
                End If

                ' Structure sections are listed by S_Name, which must have at least as many
                ' entries as S14; other callers list the index and size.
                If ParentForm = "Estructura" Then
                    SeccionesCB2.Items.Add(S_Name(i)) 'Se agrega el Name de la sección
                Else

                    SeccionesCB2.Items.Add(i + 1 & " " & dim1) 'Saca el indice de la seccion junto con las coordenadas
                End If

            Next

            ' Close does not return from this method. With no items, setting SelectedIndex below
            ' throws and the Catch ends the load.
            If SeccionesCB2.Items.Count = 0 Then
                MsgBox("Sin secciones!", MsgBoxStyle.Critical)
                Close()
            End If

            EditarPuntosToolStripMenuItem.Enabled = True
            EditarPuntosToolStripMenuItem.Text = "Editar puntos"
            EditarPuntosToolStripMenuItem2.Text = "Editar puntos"

            ' Auxiliary elements are loaded only when the window was opened from a wall.
            If Not iSWall = "" Then SetAuxElements(0) 'Carga otros elementos

            ' Items.Clear reset SelectedIndex to -1, so this always raises SelectedIndexChanged
            ' for the first section.
            SeccionesCB2.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds column 46 as one empty ";;" group per S9 section, dropping any stored thicknesses,
    ''' then re-splits S46 to match.
    ''' </summary>
    Sub FixSectionInfo()
        Av_Vertical(46, ColumnIndex) = Nothing
        For i = 0 To UBound(S9)
            Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex) & ";;-"
        Next
        Av_Vertical(46, ColumnIndex) = Av_Vertical(46, ColumnIndex).Remove(Av_Vertical(46, ColumnIndex).Length - 1)
        S46 = Split(Av_Vertical(46, ColumnIndex), "-")
        If Not iSWall = "" Then SetAuxElements(0) 'Carga otros elementos
    End Sub

End Class
