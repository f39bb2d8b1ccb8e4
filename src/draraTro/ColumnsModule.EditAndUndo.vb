Imports draraTro.Constants
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D.GraphicsPath
Imports DraftingDemo.DraftingDemo
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Serialization
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Control
Imports System.Threading.Thread
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar.SplitButton
Imports Newtonsoft.Json.Linq

Partial Module ColumnsModule


#Region "CRUD Functions for columns"

    Public Sub GetCFResults(Axial_Loads() As String, Fila1 As Integer, i As Integer, Loc As Integer, BC_Cell1 As Integer, BC_Cell2 As Integer)

        If Axial_Loads(0) = "N/A" Then Axial_Loads(0) = 0
        If Axial_Loads(1) = "N/A" Then Axial_Loads(1) = 0


        ' SinRefuerzo is read after this call. "N/A" loads become 0 first so they can be passed to
        ' it.
        GetInteraction(i, Loc, True, Axial_Loads, False, 0)

        ' With no reinforcement the fixed cells 20 and 21 get "N/A" instead of BC_Cell1 and
        ' BC_Cell2.
        If SinRefuerzo = True Then 'en caso de sin refuerzo se ajusta todo a cero
            BC_TABLE.ResultsDGTop.Rows(Fila1).Cells(20).Value = "N/A"
            BC_TABLE.ResultsDGTop.Rows(Fila1).Cells(21).Value = "N/A"
        Else
            Dim Mmin_X As Double = 999999
            Dim Mmin_Y As Double = 999999
            Dim ir As Integer, II_Max As Integer
            'Para las columnas como 1.9 ya existe el diagrama de interacción, se toma este
            II_Max = UBound(MMxv1)
            ' MMyv1 is read with the row bound of MMxv1, so it needs at least as many rows.
            For ir = 0 To II_Max
                ' Only positive moments count. If no point is positive, the 999999 seed is what
                ' gets scaled and written.
                If MMxv1(ir, 0) < Mmin_X And MMxv1(ir, 0) > 0 Then
                    Mmin_X = MMxv1(ir, 0) 'toma el Mmin_X de la curva de interacción
                End If
                If MMyv1(ir, 0) < Mmin_Y And MMyv1(ir, 0) > 0 Then
                    Mmin_Y = MMyv1(ir, 0) 'toma el Mmin_Y de la curva de interacción
                End If
            Next
            ' IDUnitsConv(4) converts the moment to display units, rounded to 2 decimals.
            BC_TABLE.ResultsDGTop.Rows(Fila1).Cells(BC_Cell1).Value = Round(Mmin_X * IDUnitsConv(4), 2)
            BC_TABLE.ResultsDGTop.Rows(Fila1).Cells(BC_Cell2).Value = Round(Mmin_Y * IDUnitsConv(4), 2)
        End If

    End Sub
    Public Sub SetNewColumnSections() 'Descartar efecto de esbeltez 

        Dim Sections() As String

        Dim Section As String

        Dim Sections_AL As New ArrayList
        Dim Pastas As New ArrayList
        Dim dimen(1, 0) As Double
        Dim recub(1, 0) As Double


        Try
            'se establecen parámetros
            For i = 0 To UBound(Av_Vertical, 2)
                ' Elements whose row 9 is already filled are skipped, so running this again does
                ' not append the sections twice.
                If Av_Vertical(9, i) <> "" Then
                    Continue For
                End If
                Sections_AL.Clear()
                Section = Nothing
                Sections = Split(Av_Vertical(8, i), ",")
                ' Keeps the first occurrence of each section in order; for "3,5,3" the list is 3
                ' and 5.
                For j = 0 To UBound(Sections)
                    If Sections_AL.Contains(Sections(j)) Then
                    Else
                        Sections_AL.Add(Sections(j))
                    End If
                Next

                For Each Obj As Object In Sections_AL
                    If Obj = "" Then
                        Continue For
                    End If
                    ' Rows 9 to 21 take one "-"-ended entry per section, so the entries line up by
                    ' position across rows.
                    Av_Vertical(9, i) = Av_Vertical(9, i) & Obj & "-" 'Diferentes secciones presentes en el elemento vertical
                    Av_Vertical(10, i) = Av_Vertical(10, i) & "0,1" & "-"  'Pesos específicos del material, por defecto se asume 0.1 (1 hormigón fundido)
                    Av_Vertical(11, i) = Av_Vertical(11, i) & Sec(CInt(Obj), 2) & "-" 'material de la sección
                    Av_Vertical(12, i) = Av_Vertical(12, i) & "-" 'desde donde comienza la siguiente sección (cuando no hay dato significa fin)
                    Av_Vertical(13, i) = Av_Vertical(13, i) & "-" 'donde termina cada una de las secciones

                    If Sec(CInt(Obj), 2) = "Concrete Rectangular" Then
                        Av_Vertical(14, i) = Av_Vertical(14, i) & CDbl(Sec(CInt(Obj), 3)) & "x" & CDbl(Sec(CInt(Obj), 4)) & "-" 'diámetro o dimensiones interiores de la sección
                    ElseIf Sec(CInt(Obj), 2) = "Concrete Circle" Then
                        Av_Vertical(14, i) = Av_Vertical(14, i) & "ɸ" & CDbl(Sec(CInt(Obj), 4)) & "-" 'diámetro o dimensiones interiores de la sección
                    Else
                        Av_Vertical(14, i) = Av_Vertical(14, i) & "Personalizada" & "-"
                    End If

                    ' Only the first Rinfo row matching this element (row 3) and section is used.
                    ' Without such a row, rows 15 to 18 get an empty entry.
                    Dim RinfoFound As Boolean = False
                    For t = 0 To UBound(Rinfo)
                        If Rinfo(t, 1) = Av_Vertical(3, i) And Rinfo(t, 2) = Obj Then 'en caso de encontrar la sección
                            If Sec(CInt(Obj), 2) = "Personalizada" Then
                                Av_Vertical(15, i) = Av_Vertical(15, i) & 0 & "," & 0 & "-" 'parámetros de recubrimiento 
                            Else
                                Av_Vertical(15, i) = Av_Vertical(15, i) & Rinfo(t, 5) & "," & Rinfo(t, 4) & "-" 'parámetros de recubrimiento 
                            End If

                            If Rinfo(t, 6) <> Nothing Then 'caso donde se hayan hecho cambios en los datos de visualización de armado
                                ' The last character of the stored bar string is dropped before it
                                ' is appended.
                                Av_Vertical(16, i) = Av_Vertical(16, i) & Rinfo(t, 6).remove(Rinfo(t, 6).Length - 1) & "-" 'cantidades de barras en x para el elemento
                            Else
                                Av_Vertical(16, i) = Av_Vertical(16, i) & "-"  'cantidades de barras en x para el elemento
                            End If

                            If Rinfo(t, 7) <> Nothing Then
                                Av_Vertical(17, i) = Av_Vertical(17, i) & Rinfo(t, 7).remove(Rinfo(t, 7).Length - 1) & "-" 'cantidades de barras en y para el elemento
                            Else
                                Av_Vertical(17, i) = Av_Vertical(17, i) & "-"  'cantidades de barras en y para el elemento
                            End If

                            If Rinfo(t, 8) <> Nothing Then
                                Av_Vertical(18, i) = Av_Vertical(18, i) & Rinfo(t, 8).remove(Rinfo(t, 8).Length - 1) & "-" 'diámetro de las barras presentes en el elemento 
                            Else
                                Av_Vertical(18, i) = Av_Vertical(18, i) & "-" 'diámetro de las barras presentes en el elemento 
                            End If
                            RinfoFound = True
                            Exit For
                        End If
                    Next
                    If Not RinfoFound Then
                        For t = 15 To 18
                            Av_Vertical(t, i) = Av_Vertical(t, i) & "-"
                        Next
                    End If

                    Av_Vertical(19, i) = Av_Vertical(19, i) & "-" 'array de vertices del poligono 
                    Av_Vertical(20, i) = Av_Vertical(20, i) & "-"
                    Av_Vertical(21, i) = Av_Vertical(21, i) & "-"
                    ' Cotas de la sección, vacías (";;"), como las deja el editor de secciones y las lee SectionDraw.
                    Av_Vertical(46, i) = Av_Vertical(46, i) & ";;-"

                Next

                ' Drops the trailing "-" from rows 9 to 19, so "3-5-" becomes "3-5". Rows 20 and
                ' 21 keep it.
                For t = 9 To 19 STEP 1
                    If Av_Vertical(t, i) <> Nothing Then
                        Av_Vertical(t, i) = Av_Vertical(t, i).Remove(Av_Vertical(t, i).Length() - 1)
                    End If
                Next
                If Av_Vertical(46, i) <> Nothing Then Av_Vertical(46, i) = Av_Vertical(46, i).Remove(Av_Vertical(46, i).Length() - 1)
            Next
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(10) " & ex.Message & vbNewLine)
        End Try
    End Sub
    Public Function ColLenght() ' calcula la longitud total de los elementos verticales
        Try
            Dim L As Double
            ' Sums column 1 of every row. With lengths 300 and 350 and a factor of 100 the result
            ' is 6.5.
            For i = 0 To FormularioPpal.ColGeomDG.RowCount - 1
                L = L + FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value
            Next
            ' On an exception the function returns Nothing.
            ColLenght = Round(L / IDUnitsConv(0), 2)
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(11) " & ex.Message & vbNewLine)
        End Try
    End Function

#End Region
#Region "Redo Undo Functions for columns"
    Public Sub Cambios_Col()
        Try
            Dim TempCols(0, 0) As Object
            ' No snapshot is taken while an undo or redo is restoring, or while ColReinfActive is
            ' set.
            If DisableUndoCol Then Exit Sub
            If ColReinfActive Then Exit Sub
            If CurrentUndo_Col < 0 Then CurrentUndo_Col = 0
            CurrentUndo_Col += 1   'Avanza la posición del último 'undo'
            If CurrentUndo_Col = 0 Then Exit Sub
            ' ReDim Preserve cuts off every snapshot past the new position, so a change made after
            ' undoing drops the redo history. Slot 0 is never filled; snapshots start at 1.
            ReDim Preserve UndoCol(CurrentUndo_Col)    'Borra los 'Undos' posteriores para  permitir Rehacer
            ' The copy goes element by element into a new array so later edits to Av_Vertical do
            ' not change the stored snapshot.
            ReDim TempCols(UBound(Av_Vertical, 1), UBound(Av_Vertical, 2))
            For n1 = 0 To UBound(Av_Vertical, 1)
                For n2 = 0 To UBound(Av_Vertical, 2)
                    TempCols(n1, n2) = Av_Vertical(n1, n2)
                Next
            Next
            UndoCol(CurrentUndo_Col) = TempCols
            FormularioPpal.LastSave(2) = "Archivo"
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(12) " & ex.Message & vbNewLine)
        End Try
    End Sub
    Public Sub Deshacer_Col()
        Try
            If CurrentUndo_Col = 0 Then
                FormularioPpal.Consola.AppendText("Nada que deshacer" & vbNewLine)
                Exit Sub
            End If
            If SeccionElementoVertical.Visible = True Then
                MsgBox("Cierre el editor de secciones para deshacer", vbExclamation)
                Exit Sub
            End If
            ' At the top of the history, and not straight after a redo, the current state is saved
            ' first so Rehacer_Col can return to it.
            If CurrentUndo_Col = UBound(UndoCol) And RedoCol = False Then
                Call Cambios_Col() 'guarda en el actual si es la última vez que se hizo Deshacer sin guardar ningún cambio.
            End If
            ' Stays True while FillColumnas and SelectColumn run, so Cambios_Col does not record
            ' the restore as a new change.
            DisableUndoCol = True
            CurrentUndo_Col -= 1
            RedoCol = False
            ' Position 0 holds no snapshot, so reaching it restores nothing.
            If CurrentUndo_Col > 0 Then
                ReDim Av_Vertical(0, 0)
                Av_Vertical = UndoCol(CurrentUndo_Col).Clone()
                Call FillColumnas()
                Call SelectColumn(False)
                DisableUndoCol = False
            Else
                DisableUndoCol = False
            End If
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(13) " & ex.Message & vbNewLine)
            DisableUndoCol = False
        End Try
    End Sub
    Public Sub Rehacer_Col()
        Try
            If CurrentUndo_Col + 1 > UBound(UndoCol) Then
                Exit Sub
            End If
            CurrentUndo_Col += 1
            Av_Vertical = UndoCol(CurrentUndo_Col).Clone()
            ' Marks the last step as a redo so the next undo does not snapshot again.
            RedoCol = True
            DisableUndoCol = True
            Call FillColumnas()
            Call SelectColumn(False)
            DisableUndoCol = False
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(14) " & ex.Message & vbNewLine)
            DisableUndoCol = False
        End Try
    End Sub

#End Region

End Module
