Imports System.Reflection
Imports System.Windows.Forms
Imports draraTro

''' <summary>Ventana principal: sus controles, tablas, menú lateral y páginas de ayuda.</summary>
Public Class MainWindowTests

    <Fact>
    Public Sub CreaTodosLosControlesDeclarados()
        Using f As New FormularioPpal()
            Dim Faltan = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                Where(Function(c) c.Name.StartsWith("_") AndAlso GetType(System.ComponentModel.Component).IsAssignableFrom(c.FieldType) AndAlso
                          c.GetValue(f) Is Nothing).Select(Function(c) c.Name).ToList()
            Assert.Empty(Faltan)
            ' VigasTab must be a direct page of MainTab. It sits at index 5 (the sixth page), and
            ' ColumnasTab at index 2.
            Assert.Same(f.MainTab, f.VigasTab.Parent)
            Assert.Equal(5, f.MainTab.TabPages.IndexOf(f.VigasTab))
            Assert.Equal(2, f.MainTab.TabPages.IndexOf(f.ColumnasTab))
            ' Right-clicking the beam design panel has to open RefLongVigasMenuStrip, so the strip
            ' is checked as that panel's own context menu.
            Assert.Same(f.RefLongVigasMenuStrip, f.DisenoVigaPanel.ContextMenuStrip)
        End Using
    End Sub

    <Fact>
    Public Sub TablasTienenLasColumnasQueLeeElPrograma()
        Using f As New FormularioPpal()
            ' These column counts and the combo-box column at index 3 of ColGeomDG are fixed here,
            ' so adding, removing or reordering grid columns in the designer makes this test fail.
            Assert.Equal(7, f.ColRefuerzoColocadoDG.ColumnCount)
            Assert.Equal(6, f.EstribosColumnasDG.ColumnCount)
            Assert.IsType(Of DataGridViewComboBoxColumn)(f.ColGeomDG.Columns(3))
            Assert.Equal(10, f.RefuerzoColocadoDG.ColumnCount)
            Assert.Equal(9, f.EstribosVigasDG.ColumnCount)
            Assert.Equal(8, f.TRANSDATAGRID.ColumnCount)
            Assert.Equal(5, f.GeomGrid.ColumnCount)
        End Using
    End Sub

    <Fact>
    Public Sub MenuLateralSeAbreYSeCierra()
        Using f As New FormularioPpal()
            ' The form is shown first because a control on a form that was never shown reports
            ' Visible as False whatever its own setting.
            f.Show()
            Clic(f, "MainMenu_Click")
            Assert.True(f.SideMenu.Visible)
            Assert.Same(f.MenuTab1, f.LateralMenu.SelectedTab)
            ' Another lateral page is selected before BackToMain_Click, so the assertion proves
            ' the handler returns to MenuTab1 rather than leaving the selection as it was.
            f.LateralMenu.SelectedTab = f.TabPage11
            Clic(f, "BackToMain_Click")
            Assert.Same(f.MenuTab1, f.LateralMenu.SelectedTab)
            Clic(f, "HideLateralMenu_Click")
            Assert.False(f.SideMenu.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AyudaAbreLaPaginaYVuelve()
        Using f As New FormularioPpal()
            ' ColumnasTab is selected first so the test can check that BROWSERBACK_Click returns
            ' to the tab that was open before GOPAGE_Click switched to AyudaTab.
            f.MainTab.SelectedTab = f.ColumnasTab
            f.URLTB.Text = "www.structure-tools.example"
            Clic(f, "GOPAGE_Click")
            Assert.Same(f.AyudaTab, f.MainTab.SelectedTab)
            ' The text typed has no scheme, and WebView21.Source comes back with https and a
            ' trailing slash added.
            Assert.Equal("https://www.structure-tools.example/", f.WebView21.Source.ToString())
            Clic(f, "BROWSERBACK_Click")
            Assert.Same(f.ColumnasTab, f.MainTab.SelectedTab)
        End Using
    End Sub

    <Fact>
    Public Sub ListasDeLaNubeMuestranSusArchivos()
        Using f As New FormularioPpal()
            ' Items get real bounds only once the form is laid out on screen, so a positive width
            ' means each cloud list draws its entries.
            f.Show()
            For Each Lista In {f.CloudFileView, f.CloudFileView_Project}
                Assert.True(Lista.Items.Add("Proyecto.EXC").Bounds.Width > 0)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AyudaDeOpcionesTieneTextoDesdeElInicio()
        ' The language table is emptied so the text must come from what FormularioPpal_Shown
        ' loads. Array.Clear sets every element to its default.
        Array.Clear(Interaction_diagram_code.LANG_M, 0, Interaction_diagram_code.LANG_M.Length)
        Using f As New FormularioPpal()
            Clic(f, "FormularioPpal_Shown")
        End Using
        Dim Opciones = draraTro.My.MyProject.Forms.Settings
        ' Exactly one message box must appear, and its text must be more than the option's label
        ' followed by ": ".
        Assert.NotEqual(Opciones.OptimizarSecciones.Text & ": ", Mensajes(Sub() Clic(Opciones, "Ayuda1_Click")).Single())
    End Sub

End Class
