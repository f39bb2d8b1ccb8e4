''' <summary>
''' Datos de una columna nueva para CrearCol: CrearCol_Data(0) nombre, (1) X, (2) Y, (3) elevación de
''' la base, (4) ángulo, (5) número de pisos, (6) f'c, (7) forma, (8) base o diámetro,
''' (9) altura, (10) factor de área.
''' </summary>
Public Class CrearColumnas

    Private Sub CrearColumnas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Forma.SelectedIndex < 0 Then Forma.SelectedIndex = 0
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        Dim NombreCol As String = Trim(Nombre.Text)
        If NombreCol = "" Then
            MsgBox("Escriba el nombre de la columna", vbExclamation)
            DialogResult = DialogResult.None
            Exit Sub
        End If
        'Sin elementos Av_Vertical aún no tiene sus filas
        For i = 0 To If(UBound(Av_Vertical, 1) >= 3, UBound(Av_Vertical, 2), -1)
            If CStr(Av_Vertical(3, i)) = NombreCol Then
                MsgBox("Ya existe un elemento con el nombre " & NombreCol, vbExclamation)
                DialogResult = DialogResult.None
                Exit Sub
            End If
        Next
        CrearCol_Data(0) = NombreCol
        CrearCol_Data(1) = CDbl(CoordX.Value)
        CrearCol_Data(2) = CDbl(CoordY.Value)
        CrearCol_Data(3) = CDbl(Elevacion.Value)
        CrearCol_Data(4) = CDbl(Angulo.Value)
        CrearCol_Data(5) = CInt(Pisos.Value)
        CrearCol_Data(6) = CDbl(Fc.Value)
        CrearCol_Data(7) = Forma.Text
        CrearCol_Data(8) = CDbl(Base.Value)
        CrearCol_Data(9) = CDbl(Altura.Value)
        CrearCol_Data(10) = CDbl(Factor.Value)
        DialogResult = DialogResult.OK
    End Sub

End Class
