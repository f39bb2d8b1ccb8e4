' Steps the beam table Av_Beams backward and forward through snapshots stored in UndoB, using
' CurrentUndo_Beam as the position. After each step, the used-span marks in DisBeams are rebuilt,
' and the beam list, selection and plan view are refreshed. RedoBeam records whether the last step
' was a redo.
Option Explicit On
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Data
Imports devDept.Eyeshot.Entities

Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports alvenex
Imports System.Security.Cryptography
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports devDept.Eyeshot.Translators

Partial Module BeamsModule

    ''' <summary>
    ''' Each element holds a whole Av_Beams array; slot 0 is never restored because undo stops on
    ''' reaching it.
    ''' </summary>
    Public UndoB() As Object
    Public RedoBeam As Boolean
    Public DisableUndoBeams As Boolean
    Public CurrentUndo_Beam As Integer


    Sub Deshacer_Beam()
        Try
            If CurrentUndo_Beam = 0 Then Exit Sub
            ' At the newest slot, and only if the last step was not a redo, Cambios_Beam runs
            ' before stepping back.
            If CurrentUndo_Beam = UBound(UndoB) And Not RedoBeam Then Cambios_Beam()

            RedoBeam = False
            CurrentUndo_Beam = CurrentUndo_Beam - 1
            ' Example: with UBound(UndoB)=3 and position 3, undo moves to 2 and loads UndoB(2);
            ' from position 1 it drops to 0 and exits without restoring.
            If CurrentUndo_Beam = 0 Then Exit Sub
            ReDim Av_Beams(0, 0)

            Av_Beams = UndoB(CurrentUndo_Beam)

            ' The flag stays raised while the refresh calls run and is lowered on both the success
            ' and error paths.
            DisableUndoBeams = True
            MarcarTramosUsados()


            FillVigasCB()
            SelectBeam()
            FormularioPpal.BeamPlan.Refresh()

            DisableUndoBeams = False
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (17)" & ex.Message & vbNewLine)
            DisableUndoBeams = False
        End Try
    End Sub

    ''' <summary>Marca en DisBeams (fila 33) los tramos que usa alguna viga de Av_Beams.</summary>
    Private Sub MarcarTramosUsados()
        If UBound(DisBeams, 2) > 0 Then
            For i = 0 To UBound(DisBeams, 2)
                DisBeams(33, i) = 0
                For j = 0 To UBound(Av_Beams, 2)
                    Dim TramosDeViga() As String = Split(Av_Beams(2, j), ",")
                    For kk = 0 To UBound(TramosDeViga, 1)
                        ' A span counts as used when its row-1 id appears in a beam's
                        ' comma-separated row-2 list and its row-2 value equals that beam's row-3
                        ' value.
                        If DisBeams(1, i) = TramosDeViga(kk) And DisBeams(2, i) = Av_Beams(3, j) Then
                            DisBeams(33, i) = 1
                            GoTo SiguienteViga
                        End If
                    Next
                Next
SiguienteViga:
            Next
        End If
    End Sub

    Sub Rehacer_Beam()
        Try
            If Not CurrentUndo_Beam + 1 > UBound(UndoB) Then
                CurrentUndo_Beam = CurrentUndo_Beam + 1
                Av_Beams = UndoB(CurrentUndo_Beam)
                ' Setting this keeps the next undo from the newest slot from calling Cambios_Beam.
                RedoBeam = True
                DisableUndoBeams = True
                MarcarTramosUsados()
                FillVigasCB()
                SelectBeam()
                FormularioPpal.BeamPlan.Refresh()
                DisableUndoBeams = False
            End If
        Catch ex As Exception
            FormularioPpal.Consola.AppendText("Error al ejecutar la operación (18)" & ex.Message & vbNewLine)
            DisableUndoBeams = False
        End Try
    End Sub

End Module
