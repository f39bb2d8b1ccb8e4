' Event handlers for the settings form. AddBarsToUD copies the second column of the DG grid into
' ten drop-downs on FormularioPpal, so those lists reflect the grid only as of the last call. The
' other handlers enable or disable dependent inputs, open dialogs, recolour grid cells, show a
' code reference and set the length notation symbol.
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each list is cleared first so repeated calls don't duplicate entries. All ten get the same
    ''' values in grid row order, and an empty grid leaves all ten empty.
    ''' </summary>
    Sub AddBarsToUD()
        FormularioPpal.BarraUD.Items.Clear()
        FormularioPpal.BarraColUD.Items.Clear()
        FormularioPpal.DiametroEstriboUD.Items.Clear()
        FormularioPpal.DiametroGanchosUD.Items.Clear()
        FormularioPpal.DiametroEstriboColUD.Items.Clear()
        FormularioPpal.DiametroGanchoColUD.Items.Clear()
        FormularioPpal.Ri1Zap_DUP.Items.Clear()
        FormularioPpal.Ri2Zap_DUP.Items.Clear()
        FormularioPpal.Rs1Zap_DUP.Items.Clear()
        FormularioPpal.Rs2Zap_DUP.Items.Clear()
        For i = 0 To DG.RowCount - 1
            FormularioPpal.BarraUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.BarraColUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.DiametroEstriboUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.DiametroGanchosUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.DiametroEstriboColUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.DiametroGanchoColUD.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.Ri1Zap_DUP.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.Ri2Zap_DUP.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.Rs1Zap_DUP.Items.Add(DG.Rows(i).Cells(1).Value)
            FormularioPpal.Rs2Zap_DUP.Items.Add(DG.Rows(i).Cells(1).Value)
        Next
    End Sub
    Private Sub Libreria_Click(sender As Object, e As EventArgs) Handles Libreria.Click
        LibreriaBarras.ShowDialog()
    End Sub
    Private Sub GanchosEnEstribosCB_CheckedChanged(sender As Object, e As EventArgs) Handles GanchosEnEstribosCB.CheckedChanged
        SeparadorEstriboGanchoTB.Enabled = GanchosEnEstribosCB.Checked
    End Sub
    Private Sub CotaTraslapoVigasCB_CheckedChanged(sender As Object, e As EventArgs) Handles CotaTraslapoVigasCB.CheckedChanged
        TraslaposSinCotaCB.Enabled = CotaTraslapoVigasCB.Checked
    End Sub
    Private Sub DG_DoubleClick(sender As Object, e As EventArgs) Handles DG.DoubleClick
        ' Only the tenth column (index 9) reacts; double-clicks on other cells do nothing.
        If DG.CurrentCell.ColumnIndex = 9 Then
            If Not (ColorDialog1.ShowDialog() = DialogResult.Cancel) Then
                DG.CurrentCell.Style.BackColor = ColorDialog1.Color
            End If
            ' Moving the current cell away and refreshing lets the chosen back colour show instead
            ' of the selection highlight.
            DG.CurrentCell = DG.Rows(0).Cells(0)
            DG.Refresh()
        End If
    End Sub
    Private Sub ExtensionMallaEBCB_CheckedChanged(sender As Object, e As EventArgs) Handles ExtensionMallaEBCB.CheckedChanged
        ExtensionMallaEBUD.Enabled = ExtensionMallaEBCB.Checked
    End Sub
    Private Sub RestaurarColores_Click(sender As Object, e As EventArgs) Handles RestaurarColores.Click
        SetDefColors()
    End Sub
    Private Sub Ayuda3_Click(sender As Object, e As EventArgs) Handles Ayuda3.Click
        MsgBox("NSR-10 C.10.10.6.5 ACI 318-19 6.6.4.5.4")
    End Sub

    Private Sub Comillas_CheckedChanged(sender As Object, e As EventArgs) Handles LongCentimetrosCB.CheckedChanged
        ' Resetting first means an unchecked box, or a unit other than "in" or "ft", leaves no
        ' symbol. For example, "ft" with the box checked gives an apostrophe.
        NotacionUS_Draw = Nothing
        If LongCentimetrosCB.Checked Then
            ' The literal """" is a single double-quote character, used as the inch mark.
            If IDUnits(8) = "in" Then NotacionUS_Draw = """"
            If IDUnits(8) = "ft" Then NotacionUS_Draw = "'"
        End If
    End Sub
End Class
