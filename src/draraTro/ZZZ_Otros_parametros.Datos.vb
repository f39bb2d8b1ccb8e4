Partial Module ZZZ_Otros_parametros
    ''' <summary>Niveles de la estructura, cada uno "Nombre,Cota", de abajo hacia arriba.</summary>
    Public NivelesEstructurales() As String = {""}

    ''' <summary>Redibuja los paneles de la columna actual después de editar sus datos de diseño.</summary>
    Public Sub CambioColumna()
        FormularioPpal.DisenoColumnaPanel.Refresh()
        FormularioPpal.AceroVColumnasPanel.Refresh()
        FormularioPpal.EsquemaColumnasPanel.Refresh()
    End Sub
End Module
