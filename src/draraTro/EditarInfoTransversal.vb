' Edits one entry of a wall-section record held as delimited text in
' SeccionElementoVertical.AuxiliarWallSections. Both handlers find the row whose column 9 equals
' Av_Vertical(3, ColumnIndex), split column 13 by ";", split its third part by ":", and split the
' part at Index by ",". Load copies that entry's fields into the numeric controls, choosing
' positions and labels by the entry's first token. Aceptar writes the controls back into the same
' positions, rejoins the three delimiter levels, and stores the string in the row and in S46.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Public Class EditarInfoTransversal
  ''' <summary>
  ''' Position of the edited entry in the ":"-separated list; it must be set before the form loads,
  ''' since both handlers read it.
  ''' </summary>
  Public Index As Integer

  Private Sub EditarInfoTransversal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Dim Linea1() As String
    ' The search stops at the first row whose column 9 matches, so only that row is read or
    ' written.
    For q = 0 To UBound(SeccionElementoVertical.AuxiliarWallSections, 2)
      If SeccionElementoVertical.AuxiliarWallSections(9, q) = Av_Vertical(3, ColumnIndex) Then
        Linea1 = Split(SeccionElementoVertical.AuxiliarWallSections(13, q), ";")
        Exit For
      End If
    Next

    Dim Linea3() As String = Split(Linea1(2), ":")
    Dim Linea4() As String = Split(Linea3(Index), ",")
    ' Defaults for every tag; the branches below hide or relabel controls as their entry needs.
    P2.Visible = True
    LabelP2.Visible = True
    Label5.Visible = False
    Escala.Visible = False
    Ayuda.Hide()
    If Linea4(0) = "E?" Then
      GroupBox3.Visible = True
      ' Stored values are multiplied by IDUnitsConv(9) for display, and Aceptar divides by the
      ' same factor. With a factor of 100, a stored 0.25 shows as 25 and saves back as 0.25.
      Xf.Value = CDec(CDbl(Linea4(5)) * IDUnitsConv(9))
      Yf.Value = CDec(CDbl(Linea4(6)) * IDUnitsConv(9))
      Xo.Value = CDec(CDbl(Linea4(3)) * IDUnitsConv(9))
      Yo.Value = CDec(CDbl(Linea4(4)) * IDUnitsConv(9))
      P1.Value = CDec(CDbl(Linea4(8)) * IDUnitsConv(9))
      P2.Value = CDec(CDbl(Linea4(9)) * IDUnitsConv(9))
      LabelP1.Text = "Base"
      LabelP2.Text = "Altura"
      GroupBox3.Text = "Parámetros gráficos"
    ElseIf Linea4(0) = "G?" Then
      GroupBox3.Visible = True
      P2.Visible = False
      LabelP2.Visible = False
      LabelP1.Text = "Longitud"
      Xf.Value = CDec(CDbl(Linea4(4)) * IDUnitsConv(9))
      Yf.Value = CDec(CDbl(Linea4(5)) * IDUnitsConv(9))
      Xo.Value = CDec(CDbl(Linea4(2)) * IDUnitsConv(9))
      Yo.Value = CDec(CDbl(Linea4(3)) * IDUnitsConv(9))
      P1.Value = CDec(CDbl(Linea4(8)) * IDUnitsConv(9))
      GroupBox3.Text = "Parámetros gráficos"
    ElseIf Linea4(0) = "S?" Then
      GroupBox3.Visible = True
      Xf.Value = CDec(CDbl(Linea4(3)) * IDUnitsConv(9))
      Yf.Value = CDec(CDbl(Linea4(4)) * IDUnitsConv(9))
      Xo.Value = CDec(CDbl(Linea4(1)) * IDUnitsConv(9))
      Yo.Value = CDec(CDbl(Linea4(2)) * IDUnitsConv(9))
      P1.Value = CDec(CDbl(Linea4(8)) * IDUnitsConv(9))
      P2.Value = CDec(CDbl(Linea4(9)) * IDUnitsConv(9))
      LabelP1.Text = "Desface 1"
      LabelP2.Text = "Desface 2"
      GroupBox3.Text = "Otros parámetros"
      Label5.Visible = True
      Escala.Visible = True
      Escala.Value = CDec(Linea4(12))
      Ayuda.Show()
    ElseIf Linea4(0) = "M?" Then
      GroupBox3.Visible = False
      Xf.Value = CDec(CDbl(Linea4(5)) * IDUnitsConv(9))
      Yf.Value = CDec(CDbl(Linea4(6)) * IDUnitsConv(9))
      Xo.Value = CDec(CDbl(Linea4(3)) * IDUnitsConv(9))
      Yo.Value = CDec(CDbl(Linea4(4)) * IDUnitsConv(9))
    End If
  End Sub

  Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
    Dim Linea1() As String
    Dim Line As Integer
    For q = 0 To UBound(SeccionElementoVertical.AuxiliarWallSections, 2)
      If SeccionElementoVertical.AuxiliarWallSections(9, q) = Av_Vertical(3, ColumnIndex) Then
        Linea1 = Split(SeccionElementoVertical.AuxiliarWallSections(13, q), ";")
        Line = q
        Exit For
      End If
    Next

    Dim Linea3() As String = Split(Linea1(2), ":")
    Dim Linea4() As String = Split(Linea3(Index), ",")

    ' Each branch writes to exactly the fields Load read for the same tag. Every other field keeps
    ' its text.
    If Linea4(0) = "E?" Then
      Linea4(5) = CStr(Convert.ToDouble(Xf.Value) / IDUnitsConv(9))
      Linea4(6) = CStr(Convert.ToDouble(Yf.Value) / IDUnitsConv(9))
      Linea4(3) = CStr(Convert.ToDouble(Xo.Value) / IDUnitsConv(9))
      Linea4(4) = CStr(Convert.ToDouble(Yo.Value) / IDUnitsConv(9))
      Linea4(8) = CStr(Convert.ToDouble(P1.Value) / IDUnitsConv(9))
      Linea4(9) = CStr(Convert.ToDouble(P2.Value) / IDUnitsConv(9))
    ElseIf Linea4(0) = "G?" Then
      Linea4(4) = CStr(Convert.ToDouble(Xf.Value) / IDUnitsConv(9))
      Linea4(5) = CStr(Convert.ToDouble(Yf.Value) / IDUnitsConv(9))
      Linea4(2) = CStr(Convert.ToDouble(Xo.Value) / IDUnitsConv(9))
      Linea4(3) = CStr(Convert.ToDouble(Yo.Value) / IDUnitsConv(9))
      Linea4(8) = CStr(Convert.ToDouble(P1.Value) / IDUnitsConv(9))
    ElseIf Linea4(0) = "S?" Then
      Linea4(3) = CStr(Convert.ToDouble(Xf.Value) / IDUnitsConv(9))
      Linea4(4) = CStr(Convert.ToDouble(Yf.Value) / IDUnitsConv(9))
      Linea4(1) = CStr(Convert.ToDouble(Xo.Value) / IDUnitsConv(9))
      Linea4(2) = CStr(Convert.ToDouble(Yo.Value) / IDUnitsConv(9))

      ' A zero offset becomes the wall cover setting in display units, so it is divided back below
      ' like a typed value.
      If P1.Value = 0 Then P1.Value = CDec(Convert.ToDouble(Settings.RecubrimientoMurosTXT.Value) * IDUnitsConv(9))
      If P2.Value = 0 Then P2.Value = CDec(Convert.ToDouble(Settings.RecubrimientoMurosTXT.Value) * IDUnitsConv(9))

      ' Keeps the total of fields 7, 8 and 9 unchanged. For example, old values 2.0, 0.05 and 0.05
      ' with new offsets 0.1 and 0.1 give field 7 a value of 1.9.
      Linea4(7) = CStr(CDbl(Linea4(7)) * 1 + CDbl(Linea4(8)) * 1 + CDbl(Linea4(9)) * 1 - Convert.ToDouble(P1.Value) / IDUnitsConv(9) - Convert.ToDouble(P2.Value) / IDUnitsConv(9))
      Linea4(8) = CStr(Convert.ToDouble(P1.Value) / IDUnitsConv(9))
      Linea4(9) = CStr(Convert.ToDouble(P2.Value) / IDUnitsConv(9))
      Linea4(12) = CStr(Escala.Value)
    ElseIf Linea4(0) = "M?" Then
      Linea4(5) = CStr(Convert.ToDouble(Xf.Value) / IDUnitsConv(9))
      Linea4(6) = CStr(Convert.ToDouble(Yf.Value) / IDUnitsConv(9))
      Linea4(3) = CStr(Convert.ToDouble(Xo.Value) / IDUnitsConv(9))
      Linea4(4) = CStr(Convert.ToDouble(Yo.Value) / IDUnitsConv(9))
    End If

    'Reconstruir Línea 3
    Linea3(Index) = ""
    ' Fields are joined with "," and the trailing comma is then removed.
    For j = 0 To UBound(Linea4)
      Linea3(Index) += Linea4(j) + ","
    Next
    Linea3(Index) = Linea3(Index).Remove(Linea3(Index).Length - 1)

    'Reconstruir Línea 1
    Linea1(2) = ""
    For j = 0 To UBound(Linea3)
      ' Empty entries are dropped, so later entries move to lower Index positions.
      If Linea3(j) <> "" Then
        Linea1(2) += Linea3(j) + ":"
      End If
    Next
    Linea1(2) = Linea1(2).Remove(Linea1(2).Length - 1)

    'Reconstruir Actualizar Auxiliar
    SeccionElementoVertical.AuxiliarWallSections(13, Line) = ""
    ' The outer ";" level is rejoined in its original order, including the unchanged parts.
    For j = 0 To UBound(Linea1)
      SeccionElementoVertical.AuxiliarWallSections(13, Line) += Linea1(j) + ";"
    Next
    SeccionElementoVertical.AuxiliarWallSections(13, Line) = SeccionElementoVertical.AuxiliarWallSections(13, Line).Remove(SeccionElementoVertical.AuxiliarWallSections(13, Line).Length - 1)

    SeccionElementoVertical.Cpanel.Refresh()
    ' The rebuilt string is also copied to S46 at the section selected in SeccionesCB2.
    SeccionElementoVertical.S46(SeccionElementoVertical.SeccionesCB2.SelectedIndex) = SeccionElementoVertical.AuxiliarWallSections(13, Line)

    Close()
  End Sub

  ''' <summary>
  ''' Closes without writing anything back, which discards the edits.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Volver.Click
    Close()
  End Sub

  Private Sub Ayuda_Click(sender As Object, e As EventArgs) Handles Ayuda.Click
    MsgBox("Estos valores afectan únicamente la representación gráfica del refuerzo, no afecta sus medidas", MsgBoxStyle.Information)
  End Sub
End Class
