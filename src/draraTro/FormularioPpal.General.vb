Imports System.ComponentModel

''' <summary>
''' General commands of the main window: side menu, help pages, options, units, the section
''' designer and the drawing editor, start, closing and keys.
''' </summary>
Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Total height of the last reinforcement elevation drawn in the program (LocalDraw).
    ''' </summary>
    Public AlturaAlzado As Double
    ''' <summary>
    ''' Page of MainTab that was showing before the help pages were opened.
    ''' </summary>
    Private PaginaAntesDeAyuda As TabPage

    Private Sub FormularioPpal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Settings.CargarConfiguracionInicial()
        ' The dialogs read their texts from LANG_M: filled from LANG.txt in SysVar(10) as the section designer's load does, else in Spanish.
        Try
            LanguageID(IO.File.ReadAllLines(SysVar(10) & "LANG.txt")(0))
        Catch
            LanguageID("ES")
        End Try
        RibbonVersionLabel.Text = "Versión " & My.Application.Info.Version.ToString()
        ColumnStatusLabel.Text = "Listo"
    End Sub

    Private Sub FormularioPpal_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim reply As MsgBoxResult = MsgBox("¿Guardar el proyecto antes de salir?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        If reply = MsgBoxResult.Cancel Then
            e.Cancel = True
        ElseIf reply = MsgBoxResult.Yes Then
            SAVE_Click(RibbonSave, EventArgs.Empty)
        End If
    End Sub

    Private Sub FormularioPpal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Ctrl is seen here before the plan panels get the key (multiple
        ' selection in the beam plan).
        ControlKeyPressed = e.Control
    End Sub

#Region "Menú lateral"
    Private Sub MainMenu_Click(sender As Object, e As EventArgs) Handles MainMenu.Click
        LateralPanelAnimation = True
        LateralMenu.SelectedTab = MenuTab1
        SideMenu.Visible = True
        SideMenu.BringToFront()
        LateralPanelAnimation = False
    End Sub

    Private Sub HideLateralMenu_Click(sender As Object, e As EventArgs) Handles HideLateralMenu.Click, HideLateralMenu2.Click
        LateralPanelAnimation = True
        SideMenu.Visible = False
        LateralPanelAnimation = False
        MainTab.Refresh()
    End Sub

    Private Sub BackToMain_Click(sender As Object, e As EventArgs) Handles BackToMain.Click
        LateralMenu.SelectedTab = MenuTab1
    End Sub

    Private Sub Opciones_Click(sender As Object, e As EventArgs) Handles Opciones.Click, RibbonOrbOptionButton1.Click
        Settings.Show()
        Settings.BringToFront()
    End Sub

    Private Sub UnitsLabel_Click(sender As Object, e As EventArgs) Handles UnitsLabel.Click
        UNITS.ShowDialog()
    End Sub

    Private Sub AbrirDisenador_Click(sender As Object, e As EventArgs) Handles AbrirDisenador.Click, RibbonDESIGNER.Click
        I_DIAG.Show()
        I_DIAG.BringToFront()
    End Sub

    Private Sub AbrirEditorDibujo_Click(sender As Object, e As EventArgs) Handles AbrirEditorDibujo.Click
        Dim Formulario As New DraftingDemo.Form1
        Formulario.Show()
    End Sub

    Private Sub RibbonDataT_Click(sender As Object, e As EventArgs) Handles RibbonDataT.Click
        EditorDinamicoDatos.Show()
        EditorDinamicoDatos.BringToFront()
    End Sub

    Private Sub RibbonHide_Click(sender As Object, e As EventArgs) Handles RibbonHide.Click
        Ribbon1.Minimized = Not Ribbon1.Minimized
    End Sub
#End Region

#Region "Ayuda"
    Private Sub RibbonManual_Click(sender As Object, e As EventArgs) Handles RibbonManual.Click
        Try
            Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "Manual.pdf")
            IO.File.WriteAllBytes(archivo, My.Resources.Manual)
            Process.Start(archivo)
        Catch ex As Exception
            Consola.AppendText("No fue posible abrir el manual: " & ex.Message & vbNewLine)
        End Try
    End Sub

    Private Sub RibbonVideos_Click(sender As Object, e As EventArgs) Handles RibbonVideos.Click
        AbrirPaginaAyuda("https://www.structure-tools.example")
    End Sub

    Private Sub RibbonTOS_Click(sender As Object, e As EventArgs) Handles RibbonTOS.Click
        AbrirPaginaAyuda("http://alvenex.co/Documents/PROTECCION_DE_DATOS.pdf")
    End Sub

    Private Sub RibbonVersion_Click(sender As Object, e As EventArgs) Handles RibbonVersion.Click
        MsgBox("Versión " & My.Application.Info.Version.ToString(), MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Shows the help tab with the browser on the given address.
    ''' </summary>
    Private Sub AbrirPaginaAyuda(Direccion As String)
        If MainTab.SelectedTab IsNot AyudaTab Then PaginaAntesDeAyuda = MainTab.SelectedTab
        MainTab.SelectedTab = AyudaTab
        URLTB.Text = Direccion
        WebView21.Source = New Uri(Direccion)
    End Sub

    Private Sub GOPAGE_Click(sender As Object, e As EventArgs) Handles GOPAGE.Click
        If URLTB.Text.Trim = "" Then Exit Sub
        Dim Direccion As String = URLTB.Text.Trim
        If Not Direccion.Contains("://") Then Direccion = "https://" & Direccion
        AbrirPaginaAyuda(Direccion)
    End Sub

    Private Sub Atras_Click(sender As Object, e As EventArgs) Handles Atras.Click
        If WebView21.CanGoBack Then WebView21.GoBack()
    End Sub

    Private Sub BROWSERBACK_Click(sender As Object, e As EventArgs) Handles BROWSERBACK.Click
        ' Leaves the help pages for the page that was showing before.
        MainTab.SelectedTab = If(PaginaAntesDeAyuda, InicioTab)
    End Sub
#End Region

    ''' <summary>
    ''' Clicks the control under the mouse pointer ("LClick"), or opens its context menu
    ''' ("RClick"), as the console's test command asks.
    ''' </summary>
    Public Sub PerformMouseClick(Boton As String)
        Dim Control As Control = Me
        Dim Punto As Point = Control.PointToClient(Cursor.Position)
        Dim Hijo As Control = Control.GetChildAtPoint(Punto)
        While Hijo IsNot Nothing
            Control = Hijo
            Punto = Control.PointToClient(Cursor.Position)
            Hijo = Control.GetChildAtPoint(Punto)
        End While
        If Boton = "RClick" Then
            If Control.ContextMenuStrip IsNot Nothing Then Control.ContextMenuStrip.Show(Cursor.Position)
        Else
            InvokeOnClick(Control, EventArgs.Empty)
        End If
    End Sub

    'Valores de las celdas del renglón Fila, en el orden de las columnas (para duplicar barras y estribos)
    Private Shared Function ValoresDeFila(DG As DataGridView, Fila As Integer) As Object()
        Return DG.Rows(Fila).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()
    End Function

End Class
