''' <summary>
''' Selección de combinaciones de carga de columnas, muros y vigas. Por combinación:
''' NonSeismicCases_X(i) = 1 si no es sísmica y UnusedCombo_X(i) = 1 si no se usa.
''' SeismicSpecial_X(1) y (2) son las combinaciones de carga viva y muerta, (3) y (4) las de
''' sismo en X y en Y. BidireccionalEff = 0 suma los efectos con BidireccionalEffValues(1) y (2);
''' otro valor toma la raíz de la suma de los cuadrados.
''' </summary>
Public Class EQ_Select

    Public Shared NonSeismicCases_Col(), SeismicSpecial_Col(), UnusedCombo_Col() As Integer
    Public Shared NonSeismicCases_Muro(), SeismicSpecial_Muro(), UnusedCombo_Muro() As Integer
    Public Shared NonSeismicCases_Viga(), SeismicSpecial_Viga(), UnusedCombo_Viga() As Integer
    Public Shared BidireccionalEff As Integer = 0
    Public Shared BidireccionalEffValues() As Double = {0, 1, 0.3}

    ''' <summary>
    ''' TipoActual holds the type whose arrays the grid shows. The value -1 means nothing is loaded
    ''' yet, so the first SelectedIndexChanged does not save an empty grid over the arrays of type
    ''' 0.
    ''' </summary>
    Private TipoActual As Integer = -1

    Private Function Nombres(Tipo As Integer) As String()
        Select Case Tipo
            Case 0 : Return Col_ComboNames
            Case 1 : Return Muro_ComboNames
            Case Else : Return Viga_ComboNames
        End Select
    End Function

    ' (0) no sísmicas, (1) especiales, (2) no usadas
    Private Function Arreglos(Tipo As Integer) As Integer()()
        ' The result holds the shared arrays themselves, not copies. Writes through it in Guardar
        ' therefore change the shared fields. A field that is Nothing comes back as Nothing.
        Select Case Tipo
            Case 0 : Return {NonSeismicCases_Col, SeismicSpecial_Col, UnusedCombo_Col}
            Case 1 : Return {NonSeismicCases_Muro, SeismicSpecial_Muro, UnusedCombo_Muro}
            Case Else : Return {NonSeismicCases_Viga, SeismicSpecial_Viga, UnusedCombo_Viga}
        End Select
    End Function

    Private Sub EQ_Select_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TipoActual = -1
        SumaRB.Checked = (BidireccionalEff = 0)
        SRSSRB.Checked = (BidireccionalEff <> 0)
        Factor1UD.Value = CDec(BidireccionalEffValues(1))
        Factor2UD.Value = CDec(BidireccionalEffValues(2))
        ' Setting SelectedIndex to its current value raises no SelectedIndexChanged event. So when
        ' the box is already at 0, the handler is called directly, and the grid is filled on every
        ' load.
        If TipoCB.SelectedIndex = 0 Then TipoCB_SelectedIndexChanged(Nothing, EventArgs.Empty) Else TipoCB.SelectedIndex = 0
    End Sub

    Private Sub TipoCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipoCB.SelectedIndexChanged
        If TipoActual >= 0 Then Guardar(TipoActual)
        TipoActual = TipoCB.SelectedIndex
        Dim Arr = Arreglos(TipoActual)
        Dim Nom() As String = Nombres(TipoActual)
        CombosDG.Rows.Clear()
        For Each CB As ComboBox In {VivaCB, MuertaCB, SismoXCB, SismoYCB}
            CB.Items.Clear()
        Next
        ' If either flag array or the name list is missing, the grid and the four boxes stay
        ' empty, and Guardar later skips this type.
        If Arr(0) Is Nothing Or Arr(2) Is Nothing Or Nom Is Nothing Then Exit Sub
        ' Rows go only as far as the shortest of the three. For example, 10 names with 8-element
        ' flag arrays show 8 rows, so Guardar's row index always fits the arrays.
        Dim n As Integer = Math.Min(Math.Min(Arr(0).Length, Arr(2).Length), Nom.Length)
        For i = 0 To n - 1
            CombosDG.Rows.Add(Nom(i), Arr(0)(i) = 1, Arr(2)(i) = 1)
        Next
        Dim Especiales() As ComboBox = {Nothing, VivaCB, MuertaCB, SismoXCB, SismoYCB}
        For k = 1 To 4
            For i = 0 To n - 1
                Especiales(k).Items.Add(Nom(i) & "")
            Next
            ' Slot 0 of the special array is unused. A stored index is shown only if the array
            ' reaches slot k and the index is below n; otherwise the box stays unselected.
            If Arr(1) IsNot Nothing AndAlso UBound(Arr(1)) >= k AndAlso Arr(1)(k) < n Then Especiales(k).SelectedIndex = Arr(1)(k)
        Next
    End Sub

    Private Sub Guardar(Tipo As Integer)
        Dim Arr = Arreglos(Tipo)
        If Arr(0) Is Nothing Or Arr(2) Is Nothing Then Exit Sub
        ' EndEdit commits a checkbox still being edited, so the last click is included in the
        ' saved flags.
        CombosDG.EndEdit()
        For i = 0 To CombosDG.RowCount - 1
            Arr(0)(i) = If(CBool(CombosDG.Rows(i).Cells(1).Value), 1, 0)
            Arr(2)(i) = If(CBool(CombosDG.Rows(i).Cells(2).Value), 1, 0)
        Next
        If Arr(1) Is Nothing Then Exit Sub
        Dim Especiales() As ComboBox = {Nothing, VivaCB, MuertaCB, SismoXCB, SismoYCB}
        For k = 1 To Math.Min(4, UBound(Arr(1)))
            ' A box with no selection leaves the stored combination unchanged.
            If Especiales(k).SelectedIndex >= 0 Then Arr(1)(k) = Especiales(k).SelectedIndex
        Next
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        ' Only the type on screen is saved here; the other types were saved when the user switched
        ' away from them.
        If TipoActual >= 0 Then Guardar(TipoActual)
        BidireccionalEff = If(SumaRB.Checked, 0, 1)
        BidireccionalEffValues(1) = Factor1UD.Value
        BidireccionalEffValues(2) = Factor2UD.Value
        Close()
    End Sub

End Class
