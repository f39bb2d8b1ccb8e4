Imports System.ComponentModel

Partial Public Class CantidadElementos
    Inherits Form

    ''' <summary>
    ''' Escribe la fila Fila de DG2 (estribos, ganchos, suplementarios, mallas): piso, elemento,
    ''' texto del refuerzo, peso, cantidad, diámetro (fila de Settings.DG), longitud, convención y
    ''' las cotas A, B, C de la figura.
    ''' </summary>
    Public Sub ADDST(Fila As Long, Piso As Object, Elemento As Object, Refuerzo As String, Peso As Double, Cantidad As Object, Diametro As Object, Longitud As Object, Convencion As Object, A As Object, B As Object, C As Object)
        If DG2.RowCount < Fila + 1 Then DG2.RowCount = Fila + 1
        Dim Valores = {Piso, Elemento, Refuerzo, Peso, Cantidad, Diametro, Longitud, Convencion, A, B, C}
        For k = 0 To UBound(Valores)
            DG2.Rows(Fila).Cells(k).Value = Valores(k)
        Next
    End Sub

    ''' <summary>
    ''' Convención de figura de una barra según sus ganchos ("90", "135", "180" u otro = sin
    ''' gancho) y la longitud del gancho (columnas 5, 6 y 7 de Settings.DG): R recta, L un gancho
    ''' de 90°, U dos de 90°, G un gancho de 180°, GG dos, LG uno de cada. Devuelve {CONV, C}.
    ''' </summary>
    Public Function ConvencionGancho(Gancho1 As Object, Gancho2 As Object, Barra As Object) As String()
        Dim G1 As String = Replace(CStr(Gancho1), "°", ""), G2 As String = Replace(CStr(Gancho2), "°", "")
        Dim Largo = Function(g As String) As Double
                        Select Case g
                            Case "90" : Return Val(Settings.DG.Rows(CInt(Barra)).Cells(5).Value)
                            Case "135" : Return Val(Settings.DG.Rows(CInt(Barra)).Cells(6).Value)
                            Case "180" : Return Val(Settings.DG.Rows(CInt(Barra)).Cells(7).Value)
                        End Select
                        Return 0
                    End Function
        Dim Tipo = Function(g As String) As String
                       If g = "90" Or g = "135" Then Return "L"
                       If g = "180" Then Return "G"
                       Return ""
                   End Function
        Dim t1 = Tipo(G1), t2 = Tipo(G2)
        Dim Conv As String
        If t1 = "" And t2 = "" Then
            Conv = "R"
        ElseIf t1 = "" Or t2 = "" Then
            Conv = t1 & t2
        ElseIf t1 = t2 Then
            Conv = If(t1 = "L", "U", "GG")
        Else
            Conv = "LG"
        End If
        Return {Conv, CStr(Math.Max(Largo(G1), Largo(G2)))}
    End Function

    ''' <summary>
    ''' Número de barras en que se parte el refuerzo suplementario de un muro de longitud Longitud
    ''' (m, sin ganchos) para que ninguna supere Settings.SuplementarioMaxUD, traslapadas con la
    ''' longitud de desarrollo a tracción de la barra (columna 3 de Settings.DG). Suplementario:
    ''' multiplicador, fila de la barra, separación, tipo y largo de los ganchos 1 y 2.
    ''' </summary>
    Public Function GetBarrasEnPlanta(Suplementario As String(), Zona As Object, Longitud As Double) As Integer
        Dim Maximo As Double = Settings.SuplementarioMaxUD.Value
        Dim Traslapo As Double = Val(Settings.DG.Rows(CInt(Suplementario(1))).Cells(3).Value)
        Dim Gancho1 As Double = Val(Suplementario(5)), Gancho2 As Double = Val(Suplementario(6))
        For n = 1 To 100
            Dim Tramo As Double = (Longitud + (n - 1) * Traslapo) / n
            If n = 1 Then
                If Tramo + Gancho1 + Gancho2 <= Maximo Then Return 1
            ElseIf Tramo + Math.Max(Gancho1, Gancho2) <= Maximo Then
                Return n
            End If
        Next
        Return 100
    End Function

    ''' <summary>
    ''' Barras del refuerzo suplementario (columnas 1 a N de GetBarrasEnPlanta): fila 0 cantidad,
    ''' 1 barra, 2 longitud total, 3 convención, 4 gancho inicial, 5 gancho final, 6 C, 7 traslapo
    ''' con la barra anterior.
    ''' </summary>
    Public Function ObtenerSuplementario(Suplementario As String(), Zona As Object, Longitud As Double, Cantidad As Object) As Object(,)
        Dim n As Integer = GetBarrasEnPlanta(Suplementario, Zona, Longitud)
        Dim Traslapo As Double = Val(Settings.DG.Rows(CInt(Suplementario(1))).Cells(3).Value)
        Dim Gancho1 As Double = Val(Suplementario(5)), Gancho2 As Double = Val(Suplementario(6))
        Dim Tramo As Double = (Longitud + (n - 1) * Traslapo) / n
        Dim Barras(7, n) As Object
        For k = 1 To n
            Dim g1 As Double = If(k = 1, Gancho1, 0), g2 As Double = If(k = n, Gancho2, 0)
            Dim Conv = ConvencionGancho(If(k = 1, Suplementario(3), ""), If(k = n, Suplementario(4), ""), Suplementario(1))
            Barras(0, k) = Cantidad
            Barras(1, k) = Suplementario(1)
            Barras(2, k) = Math.Round(Tramo + g1 + g2, 2)
            Barras(3, k) = Conv(0)
            Barras(4, k) = g1
            Barras(5, k) = g2
            Barras(6, k) = 0
            Barras(7, k) = If(k = 1, 0, Traslapo)
        Next
        Return Barras
    End Function

    ''' <summary>
    ''' Número de paneles de malla a lo largo del muro: la longitud (núcleo, o el lado mayor menos
    ''' recubrimientos) entre el ancho de panel Mallas(10) de la malla Malla(2); uno si no lo hay.
    ''' </summary>
    Public Function GetMallasEnPlanta(Malla As String(), LadoMuro As Double, Zona As Object, Nucleo As Double) As Integer
        Dim Largo As Double = If(Nucleo > 0, Nucleo, LadoMuro - 2 * Settings.RecubrimientoMurosTXT.Value)
        Dim Ancho As Double = Val(Mallas(10, CInt(Malla(2))))
        If Ancho <= 0 Then Return 1
        Return Math.Max(1, CInt(Math.Ceiling(Math.Round(Largo / Ancho, 6))))
    End Function

    ''' <summary>
    ''' Paneles de malla (columnas 1 a N): fila 0 barras horizontales (alto Mallas(11) entre la
    ''' separación Mallas(4), más una), 1 barras verticales (ancho entre Mallas(3), más una), 2
    ''' ancho del panel; el último panel lleva el resto de la longitud.
    ''' </summary>
    Public Function ObtenerMallas(Malla As String(), LadoMuro As Double, Zona As Object, Nucleo As Double) As String(,)
        Dim m As Integer = CInt(Malla(2))
        Dim n As Integer = GetMallasEnPlanta(Malla, LadoMuro, Zona, Nucleo)
        Dim Largo As Double = If(Nucleo > 0, Nucleo, LadoMuro - 2 * Settings.RecubrimientoMurosTXT.Value)
        Dim Ancho As Double = If(Val(Mallas(10, m)) > 0, Val(Mallas(10, m)), Largo)
        Dim Paneles(2, n) As String
        For k = 1 To n
            Dim a As Double = Math.Round(If(k < n, Ancho, Largo - (n - 1) * Ancho), 3)
            Paneles(0, k) = CStr(Math.Floor(Math.Round(Val(Mallas(11, m)) / Val(Mallas(4, m)), 6)) + 1)
            Paneles(1, k) = CStr(Math.Floor(Math.Round(a / Val(Mallas(3, m)), 6)) + 1)
            Paneles(2, k) = CStr(a)
        Next
        Return Paneles
    End Function

    ''' <summary>
    ''' Volumen de concreto en DG_CONCRETO. Vigas (Av_Beams): Σ luz × base × altura por vano,
    ''' descontando el espesor de la loseta a compresión (LosetaAcompresionTemp). Columnas
    ''' (Av_Vertical): Σ área de la sección × altura de cada tramo.
    ''' </summary>
    Public Function VolumenConcreto() As Double
        If DG_CONCRETO.ColumnCount < 3 Then DG_CONCRETO.Columns.Add("Volumen", "Volumen (m³)")
        DG_CONCRETO.Rows.Clear()
        Dim Total As Double = 0
        Dim Loseta As Double = Val(LosetaAcompresionTemp)
        If TipoElemento = "Viga" Then
            For ci = 0 To UBound(Av_Beams, 2)
                If IndexOnly <> -1 Then ci = IndexOnly
                Dim Luces = Split(CStr(Av_Beams(6, ci)), ","), Bases = Split(CStr(Av_Beams(7, ci)), ","), Alturas = Split(CStr(Av_Beams(8, ci)), ",")
                Dim V As Double = 0
                For k = 1 To UBound(Luces) Step 2
                    If k <= UBound(Bases) And k <= UBound(Alturas) Then V += Val(Luces(k)) * Val(Bases(k)) * Math.Max(Val(Alturas(k)) - Loseta, 0)
                Next
                If CStr(Av_Beams(1, ci)) <> "" Then
                    DG_CONCRETO.Rows.Add(Av_Beams(3, ci), Av_Beams(1, ci), Math.Round(V, 3))
                    Total += Math.Round(V, 3)
                End If
                If IndexOnly <> -1 Then Exit For
            Next
        ElseIf TipoElemento = "Columna" Then
            Dim Vistas As New ArrayList
            For ci = 0 To UBound(Av_Vertical, 2)
                If IndexOnly <> -1 Then ci = IndexOnly
                Dim Nombre As String = CStr(Av_Vertical(3, ci)) & CStr(Av_Vertical(1, ci))
                If CStr(Av_Vertical(3, ci)) <> "" And Not Vistas.Contains(Nombre) Then
                    Vistas.Add(Nombre)
                    Dim V As Double = VolumenVertical(ci)
                    DG_CONCRETO.Rows.Add("", Nombre, Math.Round(V, 3))
                    Total += Math.Round(V, 3)
                End If
                If IndexOnly <> -1 Then Exit For
            Next
        End If
        DG_CONCRETO.Rows.Add("", "Total", Math.Round(Total, 3))
        Return Total
    End Function

    ''' <summary>
    ''' Volumen (m³) del elemento vertical: por tramo, el área de su sección ("BxH" o "ɸD" en cm de
    ''' Av_Vertical(14), o el área física en cm² de Av_Vertical(36)) por la altura del tramo.
    ''' </summary>
    Public Function VolumenVertical(ci As Integer) As Double
        Dim Alturas = Split(CStr(Av_Vertical(6, ci)), ",")
        If UBound(Alturas) < 2 Then Return 0
        Dim Tramos As New List(Of Double) From {Val(Alturas(1)) + Val(Alturas(2))}
        For i = 3 To UBound(Alturas) - 1 Step 2
            Tramos.Add(Val(Alturas(i)) + Val(Alturas(i + 1)))
        Next
        Dim TipoPiso = Split(CStr(Av_Vertical(8, ci)), ","), Tipos = Split(CStr(Av_Vertical(9, ci)), "-")
        Dim Dimensiones = Split(CStr(Av_Vertical(14, ci)), "-"), AreasFisicas = Split(CStr(Av_Vertical(36, ci)), ",")
        Dim V As Double = 0
        For tr = 0 To Tramos.Count - 1
            Dim T As Integer = -1
            If tr <= UBound(TipoPiso) Then T = Array.IndexOf(Tipos, TipoPiso(tr))
            If T < 0 Then T = Math.Min(tr, UBound(Dimensiones))
            Dim D As String = If(T <= UBound(Dimensiones), Dimensiones(T), "")
            Dim Area As Double
            If InStr(D, "x") > 0 Then
                Area = Val(Split(D, "x")(0)) * Val(Split(D, "x")(1)) / 10000
            ElseIf InStr(D, "ɸ") > 0 Then
                Area = Math.PI / 4 * (Val(Split(D, "ɸ")(1)) / 100) ^ 2
            Else
                Area = Val(AreasFisicas(Math.Min(tr, UBound(AreasFisicas)))) / 10000
            End If
            V += Area * Tramos(tr)
        Next
        Return V
    End Function

    ''' <summary>Pide el espesor de la loseta a compresión que se descuenta del volumen de las vigas.</summary>
    Private Sub LosetaAcompresion_Click(sender As Object, e As EventArgs) Handles LosetaAcompresion.Click
        Dim Valor As String = InputBox("Espesor de la loseta a compresión (m)", "Volumen de concreto", LosetaAcompresionTemp)
        If Valor = "" Or Not IsNumeric(Valor) Then Exit Sub
        LosetaAcompresionTemp = Valor
        VolumenConcreto()
    End Sub

    Private Sub CantidadElementos_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' La próxima apertura vuelve a listar todos los elementos.
        IndexOnly = -1
    End Sub

    Private Sub CantidadElementos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>Exporta las filas de un piso (o todas) a un archivo de texto separado por tabuladores.</summary>
    Private Sub ExportarQT(Piso As String)
        Dim Dialogo As New SaveFileDialog With {.Filter = "Texto (*.txt)|*.txt", .FileName = "Cantidades" & Piso & ".txt"}
        If Dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        Using Escritor As New IO.StreamWriter(Dialogo.FileName)
            For Each DG In {DG1, DG2}
                For Each Fila As DataGridViewRow In DG.Rows
                    If Piso <> "" And CStr(Fila.Cells(0).Value) <> Piso Then Continue For
                    Dim Celdas As New List(Of String)
                    For Each Celda As DataGridViewCell In Fila.Cells
                        Celdas.Add(CStr(Celda.Value))
                    Next
                    Escritor.WriteLine(String.Join(vbTab, Celdas))
                Next
            Next
        End Using
    End Sub

    Private Sub PisoAQT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PisoAQT.SelectedIndexChanged
        If PisoAQT.SelectedIndex >= 0 Then ExportarQT(PisoAQT.Text)
    End Sub

    Private Sub ExportarAAlvenexQtToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarAAlvenexQtToolStripMenuItem.Click
        ExportarQT("")
    End Sub

    Private Sub DG_SelectionChanged(sender As Object, e As EventArgs) Handles DG1.SelectionChanged, DG2.SelectionChanged
        If Not FillingData Then TextPanel.Refresh()
    End Sub

    ''' <summary>Figura de la barra de la fila actual: estribo rectangular o circular, o barra con sus ganchos.</summary>
    Private Sub TextPanel_Paint(sender As Object, e As PaintEventArgs) Handles TextPanel.Paint
        Dim DG As DataGridView = If(DG2.Focused, DG2, DG1)
        If DG.CurrentRow Is Nothing OrElse DG.CurrentRow.Cells.Count < 8 Then Exit Sub
        Dim Conv As String = CStr(DG.CurrentRow.Cells(7).Value)
        If Conv = "" Then Exit Sub
        Dim g = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim W = TextPanel.Width, H = TextPanel.Height
        Dim Lapiz As New Pen(Color.Navy, 2)
        If Conv = "ER" Then
            g.DrawRectangle(Lapiz, W \ 4, H \ 4, W \ 2, H \ 2)
            g.DrawString("B=" & CStr(DG.CurrentRow.Cells(8).Value) & "  H=" & CStr(DG.CurrentRow.Cells(9).Value), Font, Brushes.Black, 4, 4)
        ElseIf Conv = "EC" Then
            g.DrawEllipse(Lapiz, W \ 4, H \ 4, W \ 2, H \ 2)
            g.DrawString("D=" & CStr(DG.CurrentRow.Cells(8).Value), Font, Brushes.Black, 4, 4)
        Else
            Dim y = H \ 2
            g.DrawLine(Lapiz, W \ 8, y, W * 7 \ 8, y)
            If Conv.StartsWith("L") Or Conv.StartsWith("U") Or Conv = "GU" Then g.DrawLine(Lapiz, W \ 8, y, W \ 8, y - H \ 4)
            If Conv.EndsWith("U") Or Conv = "GG" Or Conv = "LG" Then g.DrawLine(Lapiz, W * 7 \ 8, y, W * 7 \ 8, y - H \ 4)
            g.DrawString(Conv & "  L=" & CStr(DG.CurrentRow.Cells(6).Value), Font, Brushes.Black, 4, 4)
        End If
    End Sub
End Class
