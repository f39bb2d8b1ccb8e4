Imports draraTro

''' <summary>
''' Sección I_DIAG: superficie P-M de una sección rectangular y configuración guardada y leída.
''' Unidades internas del programa: MPa·100·m² (≈ tonf) y m.
''' </summary>
Public Class InteractionDiagramTests

    Private Shared Sub Preparar()
        Dim Temp = Path.Combine(Path.GetTempPath(), "draraTroID")
        Directory.CreateDirectory(Temp)
        File.WriteAllText(Path.Combine(Temp, "LANG.txt"), "ES")
        ColumnsModule.SysVar(10) = Temp & Path.DirectorySeparatorChar
        For i = 0 To 10
            Interaction_diagram_code.IDUnitsConv(i) = 1
            Interaction_diagram_code.IDUnits(i) = "m"
        Next
    End Sub

    ''' <summary>
    ''' 0.40 x 0.40 m, f'c 28 MPa, fy 420 MPa, 4 barras de 5.07 cm² a 0.05 m de los bordes.
    ''' Po = 0.85·2800·(0.16 − 0.002028) + 42000·0.002028 = 461.149. Balanceado (εcu 0.003, εy
    ''' 0.0021): c = 0.35·0.003/0.0051 = 0.2059, a = 0.175; Cc = 166.60, Cs = 0.001014·(42000 −
    ''' 2380) = 40.17, T = 42.59 → Pb = 164.19; Mb = 166.60·0.1125 + 40.17·0.15 + 42.59·0.15 = 31.16.
    ''' </summary>
    <Fact>
    Public Sub DiagramaRectangular_CompresionPuraYPuntoBalanceado()
        Preparar()
        Dim F = draraTro.My.MyProject.Forms
        F.Accesovb.UserAcces1 = 1
        F.I_DIAG.Show()
        Try
            ColumnsModule.infodiagrama(9) = 0.4
            ColumnsModule.infodiagrama(10) = 0.4
            F.SeccionesPredeterminadas.Rectangular_section_Click(Nothing, Nothing)
            Interaction_diagram_code.FC = 28 : Interaction_diagram_code.Fy = 420 : Interaction_diagram_code.E = 200000
            Interaction_diagram_code.B1 = 0.85 : Interaction_diagram_code.FcRed = 0.85 : Interaction_diagram_code.Ec = 0.003
            Interaction_diagram_code.FcExcentricity = 0.8
            Interaction_diagram_code.phi1 = 0.65 : Interaction_diagram_code.phi2 = 0.9
            Interaction_diagram_code.E1 = 0.002 : Interaction_diagram_code.E2 = 0.005
            F.I_DIAG.RDataGrid.Rows.Clear()
            F.I_DIAG.RDataGrid.Rows.Add(0.05, 0.05, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.35, 0.05, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.05, 0.35, 5.07)
            F.I_DIAG.RDataGrid.Rows.Add(0.35, 0.35, 5.07)
            F.I_DIAG.FullDiagram_Click(Nothing, EventArgs.Empty)

            Assert.Equal(461.149, Interaction_diagram_code.Pmax, 2)

            Interaction_diagram_code.AngleCut(0, "nophi")
            Dim M_P = Interaction_diagram_code.M_P
            Dim Pb As Double = 164.19, Mb As Double = Double.NaN
            Dim Anterior As Integer = 0
            For i = 1 To M_P.GetUpperBound(0)
                If M_P(i, 0) = 0 And M_P(i, 1) = 0 Then Continue For
                If M_P(Anterior, 1) <= Pb And M_P(i, 1) >= Pb Then
                    Mb = M_P(Anterior, 0) + (M_P(i, 0) - M_P(Anterior, 0)) * (Pb - M_P(Anterior, 1)) / (M_P(i, 1) - M_P(Anterior, 1))
                    Exit For
                End If
                Anterior = i
            Next
            Assert.InRange(Mb, 31.16 * 0.97, 31.16 * 1.03)
        Finally
            F.I_DIAG.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lo que escribe GuardarConfiguracion vuelve con LoadSettings: un valor de la pestaña de diseño,
    ''' los factores de reducción del diagrama y la tabla de barras.
    ''' </summary>
    <Fact>
    Public Sub Configuracion_GuardadaSeLeeIgual()
        Preparar()
        Dim S = draraTro.My.MyProject.Forms.Settings
        S.DefaultBarDG("3")
        S.FyTB.Value = 500
        Interaction_diagram_code.phi1 = 0.7
        Dim Archivo = Path.Combine(Path.GetTempPath(), "draraTroID", "SETTINGS.txt")
        S.GuardarConfiguracion(Archivo)

        S.DefaultBarDG("1")
        S.FyTB.Value = 420
        Interaction_diagram_code.phi1 = 0.65
        S.LoadSettings(File.ReadAllLines(Archivo))
        Try
            Assert.Equal(500D, S.FyTB.Value)
            Assert.Equal(0.7, Interaction_diagram_code.phi1)
            Assert.Equal("1/4""", CStr(S.DG.Rows(0).Cells(1).Value))
        Finally
            S.DefaultBarDG("1")
            S.FyTB.Value = 420
            Interaction_diagram_code.phi1 = 0.65
        End Try
    End Sub
End Class
