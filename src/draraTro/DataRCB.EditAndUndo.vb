' Maintains the column table Av_Vertical, where the second index picks a column and the first
' index picks a field, together with an undo/redo stack of whole-table snapshots.
' SetNewColumnSections fills the section text fields of columns that have none yet, taking values
' from the section table Sec and the reinforcement table Rinfo and joining one entry per distinct
' section with "-". Cambios_Col pushes a copy of the table onto UndoCol. Deshacer_Col and
' Rehacer_Col move CurrentUndo_Col along that stack and restore a clone, using DisableUndoCol and
' RedoCol so that a Cambios_Col reached during the refresh records nothing. WriteColReinforcement
' serializes a reinforcement grid into field 33 + RType of one or several columns.
Imports devDept.Eyeshot.Control
Imports devDept.Geometry
Imports DraftingDemo
Imports DraftingDemo.DraftingUtility
Imports System.ComponentModel
Imports devDept.Graphics
Imports System.Math
Imports Newtonsoft.Json
Imports netDxf.Tables
Imports netDxf.Blocks
Imports netDxf.Entities
Imports netDxf
Imports netDxf.Collections
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports DXFGO
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Data.DataTableExtensions
Partial Module DataRCB

    Public Sub SetNewColumnSections()
        Try
            Dim SecInd() As String
            Dim SecCont As String
            Dim ActualSecIndList As New ArrayList
            Dim MatInd As New ArrayList
            Dim ADim(,) As Double
            Dim rebDim(,) As Double
            ReDim ADim(1, 0)
            ReDim rebDim(1, 0)

            For i As Integer = 0 To UBound(Av_Vertical, 2)
                ' Only columns whose field 9 is still empty are built, so columns that already
                ' hold section data keep it.
                If Av_Vertical(8 + 1, i) = "" Then
                    ActualSecIndList.Clear()
                    SecCont = Nothing

                    ' Field 8 is a comma list of section indexes that can repeat; for example
                    ' "3,5,3" becomes the distinct list {"3","5"} in first-seen order.
                    SecInd = Split(Av_Vertical(8, i), ",")
                    For j As Integer = 0 To UBound(SecInd)
                        If Not ActualSecIndList.Contains(SecInd(j)) Then

                            ActualSecIndList.Add(SecInd(j))
                        End If
                    Next

                    For Each Sind In ActualSecIndList
                        If Sind = "" Then
                            Continue For
                        End If

                        ' Each distinct section appends one "-"-terminated entry to every field
                        ' from 9 to 21, so the entries line up by position across fields.
                        Av_Vertical(8 + 1, i) = Av_Vertical(8 + 1, i) & Sind & "-"
                        Av_Vertical(8 + 2, i) = Av_Vertical(8 + 2, i) & "0,1" & "-"
                        Av_Vertical(8 + 3, i) = Av_Vertical(8 + 3, i) & Sec(Sind, 2) & "-"
                        Av_Vertical(8 + 4, i) = Av_Vertical(8 + 4, i) & "-"
                        Av_Vertical(8 + 5, i) = Av_Vertical(8 + 5, i) & "-"


                        If Sec(Sind, 2) = "Concrete Rectangular" Then
                            ' For a rectangular section with Sec(Sind,3)=30 and Sec(Sind,4)=50,
                            ' the dimension entry is "30x50". A circle uses only Sec(Sind,4).
                            Av_Vertical(8 + 6, i) = Av_Vertical(8 + 6, i) & CDbl(Sec(Sind, 3)) & "x" & CDbl(Sec(Sind, 4)) & "-"
                        ElseIf Sec(Sind, 2) = "Concrete Circle" Then
                            Av_Vertical(8 + 6, i) = Av_Vertical(8 + 6, i) & "ɸ" & CDbl(Sec(Sind, 4)) & "-"
                        Else
                            Av_Vertical(8 + 6, i) = Av_Vertical(8 + 6, i) & "Personalizada" & "-"
                        End If

                        Dim RinfoFound As Boolean = False
                        For m As Integer = 0 To UBound(Rinfo)
                            ' Rinfo is matched on both the column name in field 3 and the section
                            ' index. Only the first matching row is used.
                            If Rinfo(m, 1) = Av_Vertical(3, i) And Rinfo(m, 2) = Sind Then

                                If Sec(Sind, 2) = "Personalizada" Then
                                    Av_Vertical(8 + 7, i) = Av_Vertical(8 + 7, i) & 0 & "," & 0 & "-"
                                Else
                                    Av_Vertical(8 + 7, i) = Av_Vertical(8 + 7, i) & Rinfo(m, 5) & "," & Rinfo(m, 4) & "-"
                                End If

                                If Rinfo(m, 6) <> Nothing Then
                                    ' The stored value's last character is dropped before "-" is
                                    ' appended. A string compared with Nothing in VB also equals
                                    ' "", so an empty value takes the Else branch.
                                    Av_Vertical(8 + 8, i) = Av_Vertical(8 + 8, i) & Rinfo(m, 6).remove(Rinfo(m, 6).Length - 1) & "-"
                                Else
                                    Av_Vertical(8 + 8, i) = Av_Vertical(8 + 8, i) & "-"
                                End If

                                If Rinfo(m, 7) <> Nothing Then
                                    Av_Vertical(8 + 9, i) = Av_Vertical(8 + 9, i) & Rinfo(m, 7).remove(Rinfo(m, 7).Length - 1) & "-"
                                Else
                                    Av_Vertical(8 + 9, i) = Av_Vertical(8 + 9, i) & "-"
                                End If

                                If Rinfo(m, 8) <> Nothing Then
                                    Av_Vertical(8 + 10, i) = Av_Vertical(8 + 10, i) & Rinfo(m, 8).remove(Rinfo(m, 8).Length - 1) & "-"
                                Else
                                    Av_Vertical(8 + 10, i) = Av_Vertical(8 + 10, i) & "-"
                                End If

                                RinfoFound = True
                                Exit For
                            End If
                        Next
                        ' Without a Rinfo match, fields 15 to 18 still get an empty entry so their
                        ' positions stay aligned with the other fields.
                        If Not RinfoFound Then
                            For r As Integer = 8 + 7 To 8 + 10
                                Av_Vertical(r, i) = Av_Vertical(r, i) & "-"
                            Next
                        End If
                        Av_Vertical(8 + 11, i) = Av_Vertical(8 + 11, i) & "-"
                        Av_Vertical(8 + 12, i) = Av_Vertical(8 + 12, i) & "-"
                        Av_Vertical(8 + 13, i) = Av_Vertical(8 + 13, i) & "-"
                    Next
                    ' Removes the trailing "-" from fields 9 to 19, so "3-5-" becomes "3-5".
                    For j As Integer = 9 To 19
                        If Av_Vertical(j, i) <> Nothing Then
                            Av_Vertical(j, i) = Av_Vertical(j, i).Remove(Av_Vertical(j, i).Length - 1)
                        End If
                    Next

                End If
            Next


        Catch ex As Exception

            ' Any exception stops the whole pass and is only logged. Columns processed up to that
            ' point keep their partly built fields.
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(10) " & ex.Message & vbCrLf)
        End Try

    End Sub

    ''' <summary>
    ''' Sums column 1 of every ColGeomDG row and rounds to two decimals, so 3.1 and 2.456 give 5.56.
    ''' The return type is Object. If a cell cannot be added, the error is logged and Nothing is
    ''' returned.
    ''' </summary>
    Public Function ColLenght()
        Try

            Dim Lenght As Double
            For i As Integer = 0 To FormularioPpal.ColGeomDG.RowCount - 1
                Lenght = Lenght + FormularioPpal.ColGeomDG.Rows(i).Cells(1).Value
            Next

            Return Math.Round(Lenght, 2)
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(11) " & ex.Message & vbCrLf)
        End Try

    End Function

    ''' <summary>
    ''' Records a snapshot of Av_Vertical on the undo stack. It does nothing while DisableUndoCol or
    ''' ColReinfActive is set.
    ''' </summary>
    Public Sub Cambios_Col()
        Try
            Dim Accion(,) As Object

            ReDim Accion(0, 0)


            If DisableUndoCol Then Exit Sub


            If ColReinfActive Then Exit Sub


            ' Clamping to 0 before the increment means the first snapshot lands in slot 1. Slot 0
            ' is never written here.
            If CurrentUndo_Col < 0 Then CurrentUndo_Col = 0

            CurrentUndo_Col = CurrentUndo_Col + 1

            If CurrentUndo_Col = 0 Then Exit Sub 'Por si acaso


            ' ReDim Preserve to the new index also drops any slots above it, discarding the redo
            ' entries left after an undo.
            ReDim Preserve UndoCol(CurrentUndo_Col)
            ReDim Accion(UBound(Av_Vertical, 1), UBound(Av_Vertical, 2))


            ' The table is copied element by element into a new array, so later edits to
            ' Av_Vertical do not change the stored snapshot.
            For i As Integer = 0 To UBound(Av_Vertical, 1)
                For j As Integer = 0 To UBound(Av_Vertical, 2)
                    Accion(i, j) = Av_Vertical(i, j)
                Next
            Next

            UndoCol(CurrentUndo_Col) = Accion

            FormularioPpal.LastSave(2) = "Archivo"

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(12) " & ex.Message & vbCrLf)

        End Try


    End Sub

    Public Sub Deshacer_Col()
        Try

            'Si ya no quedan acciones
            If CurrentUndo_Col = 0 Then
                FormularioPpal.Consola.AppendText("Nada que deshacer" & vbCrLf)
                Exit Sub
            End If

            If SeccionElementoVertical.Visible Then
                MsgBox("Cierre el editor de secciones para deshacer", vbExclamation)
                Exit Sub
            End If


            ' When at the top of the stack and the last step was not a redo, the current state is
            ' pushed first. With snapshots in slots 1 and 2, this stores slot 3, and the decrement
            ' then restores slot 2.
            If CurrentUndo_Col = UBound(UndoCol) And Not RedoCol Then 'Para guardar el estado anterior a la primera acción
                Cambios_Col()
            End If


            ' Keeps any Cambios_Col reached through FillColumnas or SelectColumn from pushing the
            ' restored state as a new change.
            DisableUndoCol = True


            CurrentUndo_Col = CurrentUndo_Col - 1 'Haciendo esto no se incluye la última acción en la matriz

            RedoCol = False

            ' Reaching 0 restores nothing, because slot 0 holds no snapshot.
            If CurrentUndo_Col > 0 Then

                ReDim Av_Vertical(0, 0)

                ' Clone gives Av_Vertical its own array, so later edits do not alter the stored
                ' snapshot.
                Av_Vertical = DirectCast(UndoCol(CurrentUndo_Col), Array).Clone()

                FillColumnas()
                SelectColumn(False)

            End If

            DisableUndoCol = False

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(13) " & ex.Message & vbCrLf)

            ' The flag is reset on failure so that later edits are recorded again.
            DisableUndoCol = False
        End Try

    End Sub

    Public Sub Rehacer_Col()
        Try

            ' Redo is possible only while slots remain above the current index, that is, when no
            ' Cambios_Col has truncated the stack since the undo.
            If CurrentUndo_Col + 1 <= UBound(UndoCol) Then

                CurrentUndo_Col = CurrentUndo_Col + 1

                Av_Vertical = DirectCast(UndoCol(CurrentUndo_Col), Array).Clone()

                ' Marks that the top state is already stored, so the next Deshacer_Col does not
                ' push it a second time.
                RedoCol = True

                DisableUndoCol = True

                FillColumnas()
                SelectColumn(False)

                DisableUndoCol = False

            End If


        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(14) " & ex.Message & vbCrLf)

            DisableUndoCol = False
        End Try

    End Sub
    ''' <summary>
    ''' DG is late-bound. Cells are joined row by row into one comma list, so a 2x2 grid holding
    ''' 4,16 and 2,12 gives "4,16,2,12".
    ''' </summary>
    Public Sub WriteColReinforcement(ByVal DG As Object, ByVal RType As Integer)
        Try
            Dim Reinforcement As String
            Reinforcement = Nothing

            For i = 0 To DG.RowCount - 1
                For j = 0 To DG.ColumnCount - 1
                    ' Column 6 is not validated. Every other cell must be numeric or the text
                    ' "Mecánico", otherwise nothing is written.
                    If j <> 6 Then
                        If Not IsNumeric(DG.Rows(i).Cells(j).Value) Then
                            If DG.Rows(i).Cells(j).Value <> "Mecánico" Then
                                MsgBox("Valor no numérico, revise la tabla de refuerzo colocado. Valor " & DG.Rows(i).Cells(j).Value, vbCritical)
                                Exit Sub
                            End If
                        End If
                    End If

                    Reinforcement = Reinforcement & DG.Rows(i).Cells(j).Value & ","
                Next
            Next
            If Reinforcement <> Nothing Then
                Reinforcement = Reinforcement.Remove(Reinforcement.Length - 1)
            End If
            ' With field 1 of the current column empty, the target is either each column named in
            ' the ribbon text box or the current column alone.
            If Av_Vertical(1, ColumnIndex) = "" Then

                If FormularioPpal.RibbonGrupoColActual.TextBoxText <> "" Then
                    Dim colunas() As String

                    colunas = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",")

                    For k = 0 To UBound(colunas)
                        For q = 0 To UBound(Av_Vertical, 2)

                            ' Each listed name is written only to the first column whose field 3
                            ' equals it. Names with no match are skipped.
                            If Av_Vertical(3, q) = colunas(k) Then
                                Av_Vertical(33 + RType, q) = Reinforcement
                                Exit For
                            End If

                        Next
                    Next
                Else
                    Av_Vertical(33 + RType, ColumnIndex) = Reinforcement
                End If

            Else
                ' The placed-reinforcement grid writes to every index in ActualWallIndexes. Any
                ' other grid writes only to the current column.
                If DG.name = "ColRefuerzoColocadoDG" Then
                    For Each i In ActualWallIndexes
                        Av_Vertical(33 + RType, i) = Reinforcement
                    Next
                Else
                    Av_Vertical(33 + RType, ColumnIndex) = Reinforcement
                End If

            End If

        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación(15) " & ex.Message & vbCrLf)
        End Try


    End Sub


End Module
