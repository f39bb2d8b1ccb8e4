Imports DevDept.Eyeshot.Entities

Partial Module DibujoRefuerzo

    ''' <summary>Extracts the weight of all bars in the Longitudinal reinforcement selected.</summary>
    ''' <param name="longitud">Lenght bar in meters.</param>
    ''' <param name="BarNum">Bar's Number of the diameter of the bar (4 for "#4" bar).</param>
    ''' <param name="Cantidad">Total amount of Bars.</param>
    ''' <param name="DobleG">True for obtain the hook lenght for ninety degrees in both sides, false for only one side.</param>
    ''' <param name="gancho">Shows if the bar has a hook.</param>
    Public Sub PesoRef(ByVal longitud As Double, ByVal BarNum As Double, ByVal Cantidad As Integer, ByVal DobleG As Boolean, ByVal gancho As Boolean)

        ' PesoBars holds kg per metre, indexed by bar number 2 to 11. Slots 0 and 1 stay 0, so
        ' those bar numbers give zero weight, and numbers above 11 fall outside the array.
        Dim PesoBars(11) As Double
        Dim Elements As String
        Dim LongitudGancho As Double
        Dim MultiplicationFactor As Integer = 1

        PesoBars(2) = 0.25
        PesoBars(3) = 0.561
        PesoBars(4) = 0.996
        PesoBars(5) = 1.556
        PesoBars(6) = 2.24
        PesoBars(7) = 3.049
        PesoBars(8) = 3.982
        PesoBars(9) = 5.071
        PesoBars(10) = 6.418
        PesoBars(11) = 7.92

        If gancho = True Then
            'Greater Extra Length in Terms of the diameter.
            LongitudGancho = ColumnsModule.ganchos(BarNum)
        Else
            LongitudGancho = 0
        End If

        ' The array grows by one before each record, so records start at index 1. That matches
        ' ExcelData row i in ExportRbar, where row 0 holds the headers.
        ReDim Preserve ColumnsModule.VRWeight(UBound(ColumnsModule.VRWeight) + 1)

        If ColumnsModule.GroupDraw = MsgBoxResult.Yes Then
            ' If the user chose to label with a number of the drawings "Draw with number"
            ' all the group counting will be drawn in the CAD program
            ' Ex: 0608(4)
            Dim Pos As String() = Split(FormularioPpal.GruposCB.Text, ",")
            ' The label counts the comma-separated names. Ex: "06,08" gives "06,08(2)".
            Elements = FormularioPpal.GruposCB.Text & "(" & UBound(Pos) + 1 & ")"
            ' One drawn bar set stands for every grouped element. Ex: 10 #4 bars of 3.0 m with a
            ' factor of 2 give 0.996 * 10 * 3.0 * 2 = 59.76 kg.
            MultiplicationFactor = UBound(Pos) + 1
        Else
            'Only the first reference in the combobox will be drawn in the Cad Program
            ' Ex: 06
            ' One drawing for all the references with that repeated name will be enough.
            Elements = FormularioPpal.ColumnsCB.Text
            MultiplicationFactor = 1
        End If

        If DobleG Then
            ' ExportRbar reads exactly six fields in this order. The weight uses the unrounded
            ' longitud, and LongitudGancho is only reported.
            ColumnsModule.VRWeight(UBound(ColumnsModule.VRWeight)) = Cantidad & ";" & ColumnsModule.NotacionRefuerzo(BarNum) & _
                ";" & Math.Round(longitud, 1) & ";" & LongitudGancho & "x2" & ";" & _
                PesoBars(BarNum) * Cantidad * longitud * MultiplicationFactor & ";" & Elements
        Else
            ColumnsModule.VRWeight(UBound(ColumnsModule.VRWeight)) = Cantidad & ";" & ColumnsModule.NotacionRefuerzo(BarNum) & _
               ";" & Math.Round(longitud, 1) & ";" & LongitudGancho & ";" &
               PesoBars(BarNum) * Cantidad * longitud * MultiplicationFactor & ";" & Elements
        End If

    End Sub

    ''' <summary>Extracts the weight of all bars and the length of them in the transversal reinforcement selected.</summary>
    ''' <param name="Seccion">Section's dimension.</param>
    ''' <param name="Fundacion">True if the reinforcement is for Foundations.</param>
    ''' <param name="Viga">True if the reinforcement is a beam.</param>
    ''' <param name="cantidad">Total amount of reinforcement's bars.</param>
    ''' <param name="num">Bar's Number of the diameter of the bar (4 for "#4" bar).</param>
    ''' <param name="g1">Hook's length of one End.</param>
    ''' <param name="g2">Hook's length of the other end.</param>
    Public Sub PesoEstribos(ByVal Seccion As String, ByVal Fundacion As Boolean, ByVal Viga As Boolean, ByVal cantidad As Integer, _
                            ByVal num As Integer, ByVal g1 As Integer, ByVal g2 As Integer, ByVal nivel As String)

        Dim Elements As String


        If ColumnsModule.GroupDraw = MsgBoxResult.Yes Then
            ' If the user chose to label with a number of the drawings "Draw with number"
            ' all the group counting will be drawn in the CAD program
            ' Ex: 0608(4)
            Dim Pos As String() = Split(FormularioPpal.GruposCB.Text, ",")
            Elements = FormularioPpal.GruposCB.Text & "(" & UBound(Pos) + 1 & ")"
        Else
            'Only the first reference in the combobox will be drawn in the Cad Program
            ' Ex: 06
            ' One drawing for all the references with that repeated name will be enough.
            Elements = FormularioPpal.ColumnsCB.Text
        End If

        If Fundacion Then

            ' A foundation record has eight fields. The 0 fills the slot exported as "Cantidad en
            ' el nudo".
            ReDim Preserve ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight) + 1)

            'Contains all the references in terms of the same Bar's Number and the same quantity of Hooks.
            ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight)) = Seccion & ";" & "Fundación" & ";" & cantidad & ";" & g1 & ";" & _
                        g2 & ";" & ColumnsModule.NotacionRefuerzo(num) & ";" & 0 & ";" & Elements

            'Contains all the references and all information of the transversal reinforcement.
            ReDim Preserve ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2) + 1)
            ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2)) = Seccion & ";" & "Fundación" & ";" & cantidad & ";" & g1 & ";" & _
                        g2 & ";" & ColumnsModule.NotacionRefuerzo(num) & ";" & 0 & ";" & Elements

        Else
            'If the reinforcement selected is a beam or a column.


            If Viga = False And Fundacion = False Then
                'If the reinforcement is a column

                ReDim Preserve ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight) + 1)

                'Contains all the references in terms of the same Bar's Number and the same quantity of Hooks.
                ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight)) = Seccion & ";" & nivel & ";" & cantidad & ";" & g1 & ";" & _
                            g2 & ";" & ColumnsModule.NotacionRefuerzo(num) & ";"

                ' A column record ends in ";" with only seven fields. It needs a later call with
                ' Viga = True to complete it.
                ReDim Preserve ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2) + 1)

                'Contains all the references and all information of the transversal reinforcement. 
                ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2)) = Seccion & ";" & nivel & ";" & cantidad & ";" & g1 & ";" & _
                            g2 & ";" & ColumnsModule.NotacionRefuerzo(num) & ";"
            End If

            ' No new entry is added here. The beam's cantidad (exported as "Cantidad en el nudo")
            ' and Elements are appended to the last record. Without this step a column record
            ' stays at seven fields, and the eight-field loop in ExportRbar fails.
            If Viga = True Then
                'If the reinforcement is a beam.

                'Contains all the references in terms of the same Bar's Number and the same quantity of Hooks.
                ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight)) = ColumnsModule.TRWeight(UBound(ColumnsModule.TRWeight)) & cantidad & ";" & Elements
                'Contains all the references and all information of the transversal reinforcement.
                ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2)) = ColumnsModule.TRWeight2(UBound(ColumnsModule.TRWeight2)) & cantidad & ";" & Elements

            End If

        End If

    End Sub

    Public Sub ExportRbar()

        Dim Result As Object = MsgBox("¿Exportar cantidades de refuerzo?", MsgBoxStyle.YesNo, "Cantidad de refuerzo")
        If Result = MsgBoxResult.No Then
            'Do nothing
        Else
            'INSERT IN REINFORCEMENT AMOUNTS
            If UBound(ColumnsModule.TRWeight) > UBound(ColumnsModule.VRWeight) Then
                ' Rows follow the longer of the two lists. Columns 0-5 are longitudinal, column 6
                ' stays empty as a separator, and columns 7-14 are transverse.
                ReDim ColumnsModule.ExcelData(UBound(ColumnsModule.TRWeight), 14)
            Else
                ReDim ColumnsModule.ExcelData(UBound(ColumnsModule.VRWeight), 14)
            End If

            ColumnsModule.ExcelData(0, 0) = "Cantidad"
            ColumnsModule.ExcelData(0, 1) = "Diámetro de la barra"
            ColumnsModule.ExcelData(0, 2) = "Longitud (m)"
            ColumnsModule.ExcelData(0, 3) = "Longitud de gancho (m)"
            ColumnsModule.ExcelData(0, 4) = "Peso total (kg)"
            ColumnsModule.ExcelData(0, 5) = "Elemento(s)"
            ColumnsModule.ExcelData(0, 7) = "Sección"
            ColumnsModule.ExcelData(0, 8) = "Nivel"
            ColumnsModule.ExcelData(0, 9) = "Cantidad de estribos"
            ColumnsModule.ExcelData(0, 10) = "Ganchos en h"
            ColumnsModule.ExcelData(0, 11) = "Ganchos en b"
            ColumnsModule.ExcelData(0, 12) = "Diámetro del estribo"
            ColumnsModule.ExcelData(0, 13) = "Cantidad en el nudo"
            ColumnsModule.ExcelData(0, 14) = "Elemento(s)"

            Dim Aux As Object
            For i = 1 To UBound(ColumnsModule.VRWeight)
                Aux = Split(ColumnsModule.VRWeight(i), ";")
                For j = 0 To 5
                    ColumnsModule.ExcelData(i, j) = Aux(j)
                Next
            Next
            For i = 1 To UBound(ColumnsModule.TRWeight)
                Aux = Split(ColumnsModule.TRWeight(i), ";")
                ' Each transverse record must split into at least eight fields.
                For j = 0 To 7
                    ColumnsModule.ExcelData(i, j + 7) = Aux(j)
                Next
            Next
            FormularioPpal.Consola.AppendText("Exportando cantidades, por favor espere" & vbNewLine)
            ColumnsModule.ExportToExcel("REINFORCEMENT AMOUNT", 1)
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when both directions are confined enough and "*" otherwise.
    ''' </summary>
    Public Function AlertaConfinamientoRec(ByVal bxh As String, ByVal S As Double, ByVal fc As Double, _
                                            ByVal Ramasb As Double, ByVal Ramash As Double, ByVal D_estribo As Integer)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Verificar Refuerzo Transversal en Columnas y Vigas
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim Resultado As String = ""
        Dim Dist As Double = ColumnsModule.SysVar(4)
        Dim bc As Double
        If bc / 2 < Dist Then Dist = bc / 2

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Dimensiones de la seccion
        Dim miarray As Object = Split(bxh, "x")
        ' bxh is "side x side", ex: "40x30". After the swap h is always the longer side.
        Dim h As Double = miarray(0)
        Dim b As Double = miarray(1)

        '' En realidad el lado mas largo es h
        If h < b Then
            b = miarray(0)
            h = miarray(1)
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Hallar longitud de la zona de confinamiento en porticos resistentes a momentos
        ' en la region de confinamiento de vigas y columnas
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim Lo As Double
        If Settings.CB_DMO.Checked = True Then

            ' Lo is a dimensionless factor, 0.2 * (Ag / Ach - 1) with SysVar(3) taken off each
            ' side. Ex: b = 30, h = 40 and SysVar(3) = 5 give 1200 / 875 - 1 = 0.371.
            Lo = 0.2 * (((b * h) / (b - ColumnsModule.SysVar(3))) / (h - ColumnsModule.SysVar(3)) - 1)
            If Lo < 0.06 Then Lo = 0.06

        Else
            ' Ex: 0.3 * 0.371 = 0.111, which stays above the 0.09 floor.
            Lo = 0.3 * (((b * h) / (b - ColumnsModule.SysVar(3))) / (h - ColumnsModule.SysVar(3)) - 1)
            If Lo < 0.09 Then Lo = 0.09

        End If

        ' Confinamiento en el sentido h
        Dim Ash As Double = (Lo * S) * (h - ColumnsModule.SysVar(3)) * fc / Settings.FyTB.Value
        ' Confinamiento en el sentido b
        Dim Asb As Double = (Lo * S) * (b - ColumnsModule.SysVar(3)) * fc / Settings.FyTB.Value

        ' Confinamiento adicional h y b
        Dim Aaux1 As Double
        Dim Aaux2 As Double
        ' Only with DMO, fc <= 35 and S <= 10 is the requirement capped. The cap is the area of
        ' the legs that fit across the core at spacing SysVar(4).
        If Settings.CB_DMO.Checked = True And fc <= 35 And S <= 10 Then

            Aaux1 = (Lo * S) * (h - ColumnsModule.SysVar(3)) * fc / Settings.FyTB.Value
            ' Ex: a core of 35 at SysVar(4) = 15 gives 35 / 15 + 1 = 3.33 legs times the bar area.
            Aaux2 = ((h - ColumnsModule.SysVar(3)) / ColumnsModule.SysVar(4) + 1) * ColumnsModule.RBarArea(D_estribo)
            If Aaux1 < Aaux2 Then
                Ash = Aaux1
            Else
                Ash = Aaux2
            End If
            Aaux1 = (Lo * S) * (b - ColumnsModule.SysVar(3)) * fc / Settings.FyTB.Value
            Aaux2 = ((b - ColumnsModule.SysVar(3)) / ColumnsModule.SysVar(4) + 1) * ColumnsModule.RBarArea(D_estribo)
            If Aaux1 < Aaux2 Then
                Asb = Aaux1
            Else
                Asb = Aaux2
            End If
        End If

        'Ash: Confinamiento requerido (cm ^2)
        '(ColumnsModule.RBarArea(D_estribo) * (ramas + 2)): Area real de refuerzo de confinamiento (cm^2)

        'Alerta de confinamiento en el plano Height
        If Ash / (ColumnsModule.RBarArea(D_estribo) * (Ramasb + 2)) > ColumnsModule.SysVar(0) Then
            Resultado = "*"
        End If

        'Alerta de confinamiento en el plano Base
        If Asb / (ColumnsModule.RBarArea(D_estribo) * (Ramash + 2)) > ColumnsModule.SysVar(0) Then
            Resultado = "*"
        End If

        'Indica si tiene o no el confinamiento requerido

        Return Resultado

    End Function

    Public Function AlertaConfinamientoCirc(ByVal Diametro As Double, ByVal fc As Double, _
                                            ByVal ramas As Double, ByVal S As Double, ByVal D_estribo As Integer)


        Dim Resultado As String = ""
        Dim Lo As Double
        If Settings.CB_DMO.Checked = True Then
            Lo = 0.08
        Else
            Lo = 0.12
        End If
        ' The factor is the larger of the floor and 0.45 * ((D / Dc)^2 - 1). Ex: D = 50 and
        ' SysVar(3) = 5 give 0.45 * 0.2346 = 0.1056, so the 0.12 floor holds without DMO.
        If Lo < 0.45 * ((Diametro / (Diametro - ColumnsModule.SysVar(3))) ^ 2 - 1) Then
            Lo = 0.45 * ((Diametro / (Diametro - ColumnsModule.SysVar(3))) ^ 2 - 1)
        End If
        Lo = Lo * fc / Settings.FyTB.Value
        ' This is the provided ratio from ramas + pi bar areas per spacing S over the core
        ' diameter.
        Dim Aspi As Double = (4 / System.Math.PI * (ramas + System.Math.PI) * ColumnsModule.RBarArea(D_estribo) / S) / (Diametro - ColumnsModule.SysVar(3))
        ' Here SysVar(0) multiplies the provided ratio, while the rectangular check divides by it.
        If Aspi * ColumnsModule.SysVar(0) < Lo Then
            Resultado = "*"
        End If


        Return Resultado
    End Function


End Module
