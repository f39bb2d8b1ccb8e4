Imports System.ComponentModel

Public Class ComboServicioFun
    Private Sub Restaurar_Click(sender As Object, e As EventArgs) Handles Restaurar.Click
        LoadServiceFactors_Fun()
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click

        For r As Integer = 0 To DG.RowCount - 1
            For c As Integer = 0 To DG.ColumnCount - 1
                ' Every editable cell of every row must be numeric, so a row added with Añadir blocks
                ' acceptance until it is filled.
                If Not DG.Rows(r).Cells(c).ReadOnly AndAlso Not IsNumeric(DG.Rows(r).Cells(c).Value) Then
                    MsgBox("Error en los datos! Revise datos no numéricos", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next
        Next
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Reloading first discards the user's edits.
        LoadServiceFactors_Fun()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including Aceptar and Cerrar. Any non-numeric editable cell reverts the whole
    ''' table to defaults.
    ''' </summary>
    Private Sub ComboServicioFun_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        For r As Integer = 0 To DG.RowCount - 1
            For c As Integer = 0 To DG.ColumnCount - 1
                If Not DG.Rows(r).Cells(c).ReadOnly AndAlso Not IsNumeric(DG.Rows(r).Cells(c).Value) Then
                    LoadServiceFactors_Fun()
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub Add1_Click(sender As Object, e As EventArgs) Handles Add.Click
        DG.Rows.Add()
    End Sub

    Private Sub DEL_Click(sender As Object, e As EventArgs) Handles DEL.Click
        If DG.CurrentRow IsNot Nothing Then
            DG.Rows.Remove(DG.CurrentRow)
        End If
    End Sub
End Class
