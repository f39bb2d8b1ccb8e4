Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Partial Module PlanStructureModule
    ''' <summary>Vista del modelador: "Z" planta, "Y" o "X" alzado sobre ese eje.</summary>
    Public TipoVistaStruc As String = "Z"
    Public ElementoAgregando_Editando As String
    ''' <summary>Comando activo del modelador ("addbeam", "addcolumn", …; "" selecciona).</summary>
    Public ComandoEstructura As String = ""

    ''' <summary>Cota del plano de trabajo: la del rótulo "Z = valor" de la planta actual.</summary>
    Public Function CotaPlanoTrabajo() As Double
        Dim Tokens = Split(FormularioPpal.TS_LabelStruc_General.Text, " ")
        If TipoVistaStruc = "Z" And UBound(Tokens) >= 2 AndAlso Tokens(0) = "Z" AndAlso IsNumeric(Tokens(2)) Then Return CDbl(Tokens(2))
        Return 0
    End Function

    ''' <summary>Termina un comando de dos puntos.</summary>
    Public Sub SegundoPunto(P1 As Point3D, P2 As Point3D)
        Dim Modelo = FormularioPpal.MyModel1
        Dim Distancia As Double = Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2 + (P2.Z - P1.Z) ^ 2)
        Select Case ComandoEstructura
            Case "addbeam"
                If Distancia = 0 Then Exit Sub
                Dim Indice As Integer = AgregarVigaEstructura(P1, P2)
                SolidView.DrawFrameElements(Modelo, Indice, -2, "0", "0", -1)
                FormularioPpal.Consola.AppendText("Viga " & DisBeams(1, Indice) & " agregada (L = " & Math.Round(Distancia, 3) & ")" & vbCrLf)
            Case "addauxline"
                Modelo.Entities.Add(New Line(P1, P2), "AUX")
            Case "axis"
                Dim Nombre As String = InputBox("Nombre del eje", "Eje", CStr(AxisX.Count + AxisY.Count + 1))
                If Nombre = "" Then Exit Sub
                ' Un eje más largo en X que en Y es paralelo a X y se guarda con su Y (AxisX).
                If Math.Abs(P2.X - P1.X) >= Math.Abs(P2.Y - P1.Y) Then
                    AxisX.Add(Nombre & "," & P1.Y)
                Else
                    AxisY.Add(Nombre & "," & P1.X)
                End If
                SolidView.DibujoEjes(Modelo, P1.Z)
            Case "measure"
                FormularioPpal.Consola.AppendText("Distancia = " & Math.Round(Distancia, 4) & "  dx = " & Math.Round(P2.X - P1.X, 4) & "  dy = " & Math.Round(P2.Y - P1.Y, 4) & "  dz = " & Math.Round(P2.Z - P1.Z, 4) & vbCrLf)
            Case "move"
                MoverSeleccion(P2.X - P1.X, P2.Y - P1.Y, P2.Z - P1.Z)
        End Select
    End Sub

    ''' <summary>
    ''' Agrega una viga a DisBeams entre dos puntos con la primera sección y el primer material del
    ''' modelador, en el nivel de la planta actual. Devuelve su índice.
    ''' </summary>
    Public Function AgregarVigaEstructura(P1 As Point3D, P2 As Point3D) As Integer
        Dim n As Integer
        If DisBeams(1, 0) = Nothing And UBound(DisBeams, 2) = 0 Then
            n = 0
        Else
            n = UBound(DisBeams, 2) + 1
            ReDim Preserve DisBeams(UBound(DisBeams, 1), n)
        End If
        Dim Seccion As String = Get_FirstBeamSection()
        Dim Material As String = Get_FirstMaterial()
        Dim Nombre As String = "B" & (n + 1)
        For i = 0 To n - 1
            If CStr(DisBeams(1, i)) = Nombre Then Nombre = "B" & (n + 1) & "_" & i
        Next
        Dim Largo As Double = Math.Round(Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2 + (P2.Z - P1.Z) ^ 2), 3)
        DisBeams(0, n) = "0:0:0:0"
        DisBeams(1, n) = Nombre
        DisBeams(2, n) = NivelEnCota(P1.Z)
        DisBeams(3, n) = Largo
        DisBeams(4, n) = 0
        DisBeams(5, n) = Split(SeccionesBeamEstructura(1), "-")(0)
        DisBeams(6, n) = Seccion & "-" & Material
        DisBeams(7, n) = Largo
        DisBeams(8, n) = 0
        DisBeams(9, n) = Split(SeccionesBeamEstructura(2), "-")(0)
        DisBeams(10, n) = Split(MaterialesEstructura(2), "-")(0)
        DisBeams(11, n) = "0:0:0:0:0:0"
        DisBeams(20, n) = P1.X : DisBeams(21, n) = P1.Y : DisBeams(22, n) = P1.Z
        DisBeams(23, n) = P2.X : DisBeams(24, n) = P2.Y : DisBeams(25, n) = P2.Z
        Return n
    End Function

    ''' <summary>Nombre del nivel estructural en la cota dada ("" si ninguno).</summary>
    Public Function NivelEnCota(Cota As Double) As String
        For Each Nivel In NivelesEstructurales
            Dim Partes = Split(Nivel, ",")
            If UBound(Partes) >= 1 AndAlso IsNumeric(Partes(1)) AndAlso Math.Abs(CDbl(Partes(1)) - Cota) < 0.001 Then Return Partes(0)
        Next
        Return ""
    End Function

    ''' <summary>Crea una columna (diálogo de CrearCol) en el punto indicado.</summary>
    Public Sub AgregarColumnaEstructura(P As Point3D)
        Dim Antes As Integer = If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
        CrearCol_Data(1) = P.X
        CrearCol_Data(2) = P.Y
        CrearCol()
        Dim n As Integer = UBound(Av_Vertical, 2)
        If n = Antes Or UBound(Av_Vertical, 1) < 29 Then Exit Sub
        ' La columna queda en el punto del clic en todos sus pisos.
        For Each Campo In {26, 28}
            Av_Vertical(Campo, n) = System.Text.RegularExpressions.Regex.Replace(CStr(Av_Vertical(Campo, n)), "[^,]+", CStr(P.X))
        Next
        For Each Campo In {27, 29}
            Av_Vertical(Campo, n) = System.Text.RegularExpressions.Regex.Replace(CStr(Av_Vertical(Campo, n)), "[^,]+", CStr(P.Y))
        Next
        Dim Datos As New List(Of KeyValuePair(Of Short, Object))
        Datos.Add(New KeyValuePair(Of Short, Object)(1000, n))
        Datos.Add(New KeyValuePair(Of Short, Object)(1001, "Column"))
        SolidView.DrawColumnsInPlan(FormularioPpal.MyModel1, "0.3", "Circular", Datos, 0, P.X, P.Y, 0, 0, "Vertical")
        FormularioPpal.Consola.AppendText("Columna " & Av_Vertical(3, n) & " agregada" & vbCrLf)
    End Sub

    ''' <summary>Selecciona (o deselecciona) las entidades cuya caja en planta contiene el punto.</summary>
    Public Sub SeleccionarEnPunto(P As Point3D)
        Dim Tol As Double = 0.1
        For Each Ent As Entity In FormularioPpal.MyModel1.Entities
            If P.X >= Ent.BoxMin.X - Tol And P.X <= Ent.BoxMax.X + Tol And P.Y >= Ent.BoxMin.Y - Tol And P.Y <= Ent.BoxMax.Y + Tol Then
                If Ent.XData IsNot Nothing Then Ent.Selected = Not Ent.Selected
            End If
        Next
        LoadelementProperties()
    End Sub

    ''' <summary>Mueve las vigas seleccionadas (y sus entidades) dx, dy, dz.</summary>
    Public Sub MoverSeleccion(dx As Double, dy As Double, dz As Double)
        Dim Movidas As New List(Of Integer)
        For Each Ent As Entity In FormularioPpal.MyModel1.Entities
            If Ent.Selected Then
                Ent.Translate(dx, dy, dz)
                If Ent.XData IsNot Nothing AndAlso CStr(Ent.XData(1).Value) = "Beam" AndAlso Not Movidas.Contains(CInt(Ent.XData(0).Value)) Then
                    Dim b As Integer = CInt(Ent.XData(0).Value)
                    Movidas.Add(b)
                    DisBeams(20, b) += dx : DisBeams(21, b) += dy : DisBeams(22, b) += dz
                    DisBeams(23, b) += dx : DisBeams(24, b) += dy : DisBeams(25, b) += dz
                End If
            End If
        Next
    End Sub

    ''' <summary>Borra del modelo las entidades seleccionadas y de DisBeams las vigas que eran.</summary>
    Public Sub BorrarSeleccion()
        Dim Vigas As New List(Of Integer)
        For Each Ent As Entity In FormularioPpal.MyModel1.Entities.ToArray()
            If Ent.Selected Then
                If Ent.XData IsNot Nothing AndAlso CStr(Ent.XData(1).Value) = "Beam" AndAlso Not Vigas.Contains(CInt(Ent.XData(0).Value)) Then Vigas.Add(CInt(Ent.XData(0).Value))
                FormularioPpal.MyModel1.Entities.Remove(Ent)
            End If
        Next
        If Vigas.Count = 0 Then Exit Sub
        ' Las columnas que quedan se copian en orden a una tabla nueva.
        Dim Quedan = UBound(DisBeams, 2) + 1 - Vigas.Count
        If Quedan <= 0 Then
            ReDim DisBeams(UBound(DisBeams, 1), 0)
        Else
            Dim Nueva(UBound(DisBeams, 1), Quedan - 1) As Object
            Dim k As Integer = 0
            For i = 0 To UBound(DisBeams, 2)
                If Vigas.Contains(i) Then Continue For
                For f = 0 To UBound(DisBeams, 1)
                    Nueva(f, k) = DisBeams(f, i)
                Next
                k += 1
            Next
            DisBeams = Nueva
        End If
        ' Los índices guardados en las entidades cambiaron: se redibuja la vista.
        RedibujarVistaEstructura()
    End Sub

    ''' <summary>Redibuja la vista del modelador: la planta del nivel actual o la vista 3D.</summary>
    Public Sub RedibujarVistaEstructura()
        Dim Modelo = FormularioPpal.MyModel1
        Modelo.Entities.Clear()
        Modelo.Labels.Clear()
        For i = 0 To UBound(DisBeams, 2)
            If DisBeams(1, i) = Nothing Then Continue For
            If TipoVistaStruc = "Z" AndAlso FormularioPpal.TS_LabelStruc_General.Text <> "" AndAlso Math.Abs(CDbl(DisBeams(22, i)) - CotaPlanoTrabajo()) > 0.001 Then Continue For
            SolidView.DrawFrameElements(Modelo, i, -2, "0", "0", -1)
        Next
        For i = 0 To If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
            If Av_Vertical(3, i) = Nothing Then Continue For
            SolidView.DrawFrameElements(Modelo, -2, i, "0", "0", -1)
        Next
        SolidView.DibujoEjes(Modelo, CotaPlanoTrabajo())
        Modelo.Invalidate()
    End Sub
End Module
