Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry

Partial Public Class SolidView
    Inherits System.Windows.Forms.Form

    ''' <summary>Vacía la vista: entidades, etiquetas, bloques y materiales.</summary>
    Public Sub ClearMyModel(ModelObject As Object)
        ModelObject.Clear()
        ' Invalidate makes the viewport redraw, so the emptied view shows at once.
        ModelObject.Invalidate()
    End Sub

    ''' <summary>Vigas de la estructura (todas, o las del nivel dado) como sólidos; en esta ventana se ven los pisos marcados.</summary>
    Public Sub DibujoVigas(ModelObject As Object, Nivel As String)
        ' Index -1 draws every beam, or only those whose level matches Nivel when Nivel is not
        ' empty.
        DibujoVigaMesh(ModelObject, Nivel, -1)
        If ModelObject Is Model1 Then CustomClickFloor(Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>Elementos verticales de la estructura como sólidos, tramo por tramo.</summary>
    Public Sub DibujoColumnas(ModelObject As Object)
        ' A first-dimension upper bound of 0 makes the loop end -1, so nothing is drawn and the
        ' second dimension is never read.
        For i = 0 To If(UBound(Av_Vertical) = 0, -1, UBound(Av_Vertical, 2))
            ' Only elements with a non-empty name in field 3 are drawn.
            If CStr(Av_Vertical(3, i)) <> "" Then DibujoColumnaMesh(ModelObject, i)
        Next
    End Sub

    ''' <summary>Contorno (x,y en m) de la sección de un tramo de columna: "BxH" en cm, "ɸD" o polígono.</summary>
    Private Function ContornoSeccion(Tipo As String, Dimension As String, Poligono As String, ByRef Forma As String) As String
        ' Only a "Concrete Rectangular" type with an "x" in the dimension takes this branch; a "ɸ"
        ' dimension is read as circular whatever the type.
        If Tipo = "Concrete Rectangular" And InStr(Dimension, "x") > 0 Then
            Dim d = Split(Dimension, "x")
            Forma = "Rectangular"
            ' Centimetres become metres, so "30x50" gives "0.3,0.5".
            Return Val(d(0)) / 100 & "," & Val(d(1)) / 100
        ElseIf InStr(Dimension, "ɸ") > 0 Then
            Forma = "Circular"
            ' The text after the symbol is the diameter, so "ɸ40" gives "0.4,0.4".
            Dim d As Double = Val(Split(Dimension, "ɸ")(1)) / 100
            Return d & "," & d
        End If
        ' Anything else hands the polygon text back unchanged; an empty polygon later draws
        ' nothing.
        Forma = "Polygon"
        Return Poligono
    End Function

    ''' <summary>Columna Av_Vertical(*, Indice) como sólidos, uno por tramo entre pisos.</summary>
    Public Sub DibujoColumnaMesh(ModelObject As Object, Indice As Integer)
        Dim Alturas() As String = Split(CStr(Av_Vertical(6, Indice)), ",")
        ' At least a base and the first span's two numbers are needed; with fewer items the column
        ' is skipped.
        If UBound(Alturas) < 2 Then Exit Sub
        ' Coordinates and angles are per span; shorter lists are read with Math.Min, so later
        ' spans reuse the last value.
        Dim Xs = Split(CStr(Av_Vertical(26, Indice)), ","), Ys = Split(CStr(Av_Vertical(27, Indice)), ",")
        Dim Angulos = Split(CStr(Av_Vertical(25, Indice)), ",")
        ' TipoPiso names each span's type; Tipos, Secciones, Poligonos and Dimensiones are
        ' parallel dash lists matched by position.
        Dim TipoPiso = Split(CStr(Av_Vertical(8, Indice)), ","), Tipos = Split(CStr(Av_Vertical(9, Indice)), "-")
        Dim Secciones = Split(CStr(Av_Vertical(11, Indice)), "-"), Poligonos = Split(CStr(Av_Vertical(12, Indice)), "-")
        Dim Dimensiones = Split(CStr(Av_Vertical(14, Indice)), "-")
        Dim Datos As New List(Of KeyValuePair(Of Short, Object))
        ' Codes 1000 and 1001 let DrawSampleSection file each solid under this column's name; the
        ' same list goes to every span.
        Datos.Add(New KeyValuePair(Of Short, Object)(1000, Indice))
        Datos.Add(New KeyValuePair(Of Short, Object)(1001, "Column"))
        ' Como en GetColCoordinates: base, el primer tramo con dos cifras más la tercera, luego pares.
        Dim Z0 As Double = Val(Alturas(0))
        ' For example "0,3,0.5,3,0.5" gives base 0 and spans 3.5 and 3.5. An unpaired trailing
        ' value is left out.
        Dim Tramos As New List(Of Double) From {Val(Alturas(1)) + Val(Alturas(2))}
        For i = 3 To UBound(Alturas) - 1 Step 2
            Tramos.Add(Val(Alturas(i)) + Val(Alturas(i + 1)))
        Next
        For Tramo = 0 To Tramos.Count - 1
            ' A span with no type, or a type not in Tipos, uses the first type.
            Dim T As Integer = 0
            If Tramo <= UBound(TipoPiso) Then
                For k = 0 To UBound(Tipos)
                    ' The first matching type name wins.
                    If Tipos(k) = TipoPiso(Tramo) Then T = k : Exit For
                Next
            End If
            Dim Forma As String = ""
            ' An index past a list gives an empty string for that part, so the contour falls back
            ' to an empty polygon and no solid is drawn.
            Dim Contorno = ContornoSeccion(If(T <= UBound(Secciones), Secciones(T), ""), If(T <= UBound(Dimensiones), Dimensiones(T), ""), If(T <= UBound(Poligonos), Poligonos(T), ""), Forma)
            ' The span height is the extrusion length, and "Vertical" builds it upward from the
            ' current Z0.
            DrawSampleSection(ModelObject, "S-COLUMNS", Color.LightGray, Contorno, Forma, Tramos(Tramo), Datos, 0, 0, Val(Angulos(Math.Min(Tramo, UBound(Angulos)))), Val(Xs(Math.Min(Tramo, UBound(Xs)))), Val(Ys(Math.Min(Tramo, UBound(Ys)))), Z0, "Vertical")
            ' Each span starts on top of the previous one, so after the loop Z0 is the column top,
            ' where the label goes.
            Z0 += Tramos(Tramo)
        Next
        ' The label uses the first span's X and Y.
        Dim Etiqueta As New LeaderAndText(New Point3D(Val(Xs(0)), Val(Ys(0)), Z0), CStr(Av_Vertical(3, Indice)), New Font("Tahoma", 8), Color.Black, New Vector2D(0, 10))
        ModelObject.Labels.Add(Etiqueta)
    End Sub

    ''' <summary>
    ''' Sólido de una sección extruida: Dimensiones es "b,h" (Rectangular, Circular), "b,h,t"
    ''' (HSS, HCS) o la lista x,y del contorno. "Horizontal" extruye a lo largo de X local con la
    ''' cara superior en Z (vigas); "Vertical" extruye hacia arriba desde Z (columnas); "" extruye
    ''' en X centrada (muestra de sección). Después gira AnguloZ grados y traslada a (X, Y, Z).
    ''' </summary>
    Public Sub DrawSampleSection(ModelObject As Object, Capa As String, Color1 As Color, Dimensiones As String, Tipo As String, Longitud As Double, DatosEntidad As List(Of KeyValuePair(Of Short, Object)), DesfaseY As Double, DesfaseZ As Double, AnguloZ As Double, X As Double, Y As Double, Z As Double, Orientacion As String)
        Dim Valores As New List(Of Double)
        For Each s In Split(Dimensiones, ",")
            ' Non-numeric parts are skipped, so a blank entry shortens the list.
            If IsNumeric(s) Then Valores.Add(CDbl(s))
        Next
        ' With fewer than two numbers nothing is added.
        If Valores.Count < 2 Then Exit Sub
        ' Contorno en coordenadas locales (u horizontal de la sección, v vertical), centrado.
        Dim U As New List(Of Double), V As New List(Of Double)
        ' A 24-sided outline with 15° steps on diameter Valores(0); the other values are not used,
        ' so hollow sections are drawn solid.
        If Tipo = "Circular" Or Tipo = "HCS" Then
            For k = 0 To 23
                U.Add(Valores(0) / 2 * Math.Cos(k * Math.PI / 12)) : V.Add(Valores(0) / 2 * Math.Sin(k * Math.PI / 12))
            Next
        ElseIf Tipo = "Rectangular" Or Tipo = "HSS" Or Valores.Count < 6 Then
            Dim b = Valores(0) / 2, h = Valores(1) / 2
            U.AddRange({-b, b, b, -b}) : V.AddRange({-h, -h, h, h})
        Else
            ' The polygon is centred on its bounding box. For example points (0,0), (0.4,0) and
            ' (0.4,0.6) are shifted by (0.2,0.3).
            Dim uMin = Double.MaxValue, uMax = Double.MinValue, vMin = Double.MaxValue, vMax = Double.MinValue
            ' Values are read in x,y pairs, so an unpaired last value is dropped.
            For k = 0 To Valores.Count - 2 Step 2
                uMin = Math.Min(uMin, Valores(k)) : uMax = Math.Max(uMax, Valores(k))
                vMin = Math.Min(vMin, Valores(k + 1)) : vMax = Math.Max(vMax, Valores(k + 1))
            Next
            For k = 0 To Valores.Count - 2 Step 2
                U.Add(Valores(k) - (uMin + uMax) / 2) : V.Add(Valores(k + 1) - (vMin + vMax) / 2)
            Next
        End If
        ' With a centred outline, subtracting Alto/2 below puts the horizontal solid between
        ' Z-Alto and Z, so its top face sits at Z.
        Dim Alto As Double = V.Max() - V.Min()
        Dim n As Integer = U.Count
        ' The first n points are the near end and the next n the far end, so point k and k+n lie
        ' on the same edge.
        Dim Puntos(2 * n - 1) As Point3D
        For k = 0 To n - 1
            For lado = 0 To 1
                Dim P As Point3D
                ' Vertical puts the section in the XY plane and extrudes along Z from 0 to
                ' Longitud.
                If Orientacion = "Vertical" Then
                    P = New Point3D(U(k) + DesfaseY, V(k) + DesfaseZ, lado * Longitud)
                ElseIf Orientacion = "Horizontal" Then
                    ' Horizontal puts the section in the YZ plane and extrudes along X from 0 to
                    ' Longitud.
                    P = New Point3D(lado * Longitud, U(k) + DesfaseY, V(k) - Alto / 2 + DesfaseZ)
                Else
                    ' Any other orientation centres the length on the origin, from -Longitud/2 to
                    ' Longitud/2.
                    P = New Point3D(lado * Longitud - Longitud / 2, U(k) + DesfaseY, V(k) + DesfaseZ)
                End If
                Puntos(k + lado * n) = P
            Next
        Next
        Dim Triangulos As New List(Of Integer())
        ' Each outline edge gives two side triangles; Mod n joins the last vertex back to the
        ' first.
        For k = 0 To n - 1
            Dim k2 = (k + 1) Mod n
            Triangulos.Add({k, k2, k2 + n})
            Triangulos.Add({k, k2 + n, k + n})
        Next
        ' Each end cap is a fan from its first vertex; the two caps list their vertices in
        ' opposite order.
        For k = 1 To n - 2
            Triangulos.Add({0, k + 1, k})
            Triangulos.Add({n, n + k, n + k + 1})
        Next
        Dim Solido As New Mesh(Puntos, Triangulos.ToArray(), Mesh.natureType.Plain)
        ' Rotation is about the origin before the move, so the solid turns about its own local
        ' start point.
        Solido.Rotate(AnguloZ * Math.PI / 180, Vector3D.AxisZ)
        Solido.Translate(X, Y, Z)
        Solido.LayerName = Capa
        Solido.XData = DatosEntidad
        ModelObject.Entities.Add(Solido, Color1)
        Try
            ' The entity is filed under "Viga_" plus the beam level or "Col_" plus the column
            ' name; any error here is ignored and the solid stays added.
            If DatosEntidad IsNot Nothing AndAlso DatosEntidad.Count > 1 Then
                If CStr(DatosEntidad(1).Value) = "Beam" Then
                    AddEnt("Viga_" & DisBeams(2, DatosEntidad(0).Value), ModelObject)
                Else
                    AddEnt("Col_" & Av_Vertical(3, DatosEntidad(0).Value), ModelObject)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Línea del eje de una viga (IndiceViga) o de una columna (IndiceColumna); el otro índice es
    ''' -2. Desfase1/Desfase2 suben los extremos (vacío = 0). Con Reemplazar >= 0 sustituye la
    ''' entidad de esa posición.
    ''' </summary>
    Public Sub DrawFrameElements(ModelObject As Object, IndiceViga As Integer, IndiceColumna As Integer, Desfase1 As Object, Desfase2 As Object, Reemplazar As Integer)
        Dim Eje As Line
        Dim Datos As New List(Of KeyValuePair(Of Short, Object))
        If IndiceViga >= 0 Then
            ' Beam axis from start point (fields 20 to 22) to end point (23 to 25); a beam index
            ' wins when both indices are given.
            Eje = New Line(CDbl(DisBeams(20, IndiceViga)), CDbl(DisBeams(21, IndiceViga)), CDbl(DisBeams(22, IndiceViga)) + Val(Desfase1), CDbl(DisBeams(23, IndiceViga)), CDbl(DisBeams(24, IndiceViga)), CDbl(DisBeams(25, IndiceViga)) + Val(Desfase2))
            Datos.Add(New KeyValuePair(Of Short, Object)(1000, IndiceViga))
            Datos.Add(New KeyValuePair(Of Short, Object)(1001, "Beam"))
            Eje.LayerName = "FRAME-BEAMS"
            Eje.Color = Color.DodgerBlue
        ElseIf IndiceColumna >= 0 Then
            Dim Alturas() As String = Split(CStr(Av_Vertical(6, IndiceColumna)), ",")
            Dim Z0 As Double = Val(Alturas(0)), Z1 As Double = Z0
            For k = 1 To UBound(Alturas)
                Z1 += Val(Alturas(k))
            Next
            ' Only the first X and Y are used, so the axis stays vertical even when later spans
            ' shift.
            Dim X = Val(Split(CStr(Av_Vertical(26, IndiceColumna)), ",")(0)), Y = Val(Split(CStr(Av_Vertical(27, IndiceColumna)), ",")(0))
            Eje = New Line(X, Y, Z0 + Val(Desfase1), X, Y, Z1 + Val(Desfase2))
            Datos.Add(New KeyValuePair(Of Short, Object)(1000, IndiceColumna))
            Datos.Add(New KeyValuePair(Of Short, Object)(1001, "Column"))
            Eje.LayerName = "FRAME-COLUMNS"
            Eje.Color = Color.OrangeRed
        Else
            ' With neither index set, nothing is drawn.
            Exit Sub
        End If
        ' byEntity makes the colour set above show instead of the layer colour.
        Eje.ColorMethod = colorMethodType.byEntity
        Eje.XData = Datos
        ' An index in range replaces that entity in place and keeps its position; any other value
        ' appends.
        If Reemplazar >= 0 And Reemplazar < ModelObject.Entities.Count Then
            ModelObject.Entities(Reemplazar) = Eje
        Else
            ModelObject.Entities.Add(Eje)
        End If
    End Sub

    ''' <summary>
    ''' Viga en planta: rectángulo de Largo x Ancho desde (X, Y) en la dirección Angulo (rad),
    ''' alargado por las extensiones de sus extremos y corrido por su desfase (Tramos =
    ''' "ext1:ext2:ext3:ext4:desfase1:desfase2"), con su nombre. Con Reemplazar >= 0 sustituye esa
    ''' entidad.
    ''' </summary>
    Public Sub DrawBeamInPlan(ModelObject As Object, Capa As String, Largo As Double, Ancho As Double, Nombre As String, Angulo As Double, X As Double, Y As Double, Z As Double, Datos As List(Of KeyValuePair(Of Short, Object)), Tramos As String(), Reemplazar As Integer)
        Dim Ext1 As Double = 0, Ext2 As Double = 0, Desfase As Double = 0
        ' Fewer than six parts leaves both extensions and the offset at zero; only parts 0, 1 and
        ' 4 are read.
        If Tramos IsNot Nothing AndAlso UBound(Tramos) >= 5 Then
            Ext1 = Val(Tramos(0)) : Ext2 = Val(Tramos(1)) : Desfase = Val(Tramos(4))
        End If
        ' u runs along the beam and v across it. For example Largo 5, Ancho 0.3, ext1 0.1, ext2
        ' 0.2 and offset 0.05 give u from -0.1 to 5.2 and v from -0.1 to 0.2.
        Dim Local = {New Double() {-Ext1, -Ancho / 2 + Desfase}, New Double() {Largo + Ext2, -Ancho / 2 + Desfase}, New Double() {Largo + Ext2, Ancho / 2 + Desfase}, New Double() {-Ext1, Ancho / 2 + Desfase}}
        Dim Contorno(3) As Point3D
        For k = 0 To 3
            Dim u = Local(k)(0), v = Local(k)(1)
            ' Rotates the local corners by Angulo in radians and moves them to the start point.
            Contorno(k) = New Point3D(X + u * Math.Cos(Angulo) - v * Math.Sin(Angulo), Y + u * Math.Sin(Angulo) + v * Math.Cos(Angulo), Z)
        Next
        Dim Planta As New devDept.Eyeshot.Translators.HatchRegion(Contorno)
        ' An empty layer name falls back to "BEAMS-PLAN".
        Planta.LayerName = If(Capa = "", "BEAMS-PLAN", Capa)
        Planta.XData = Datos
        Planta.Color = Color.LightGray
        Planta.ColorMethod = colorMethodType.byEntity
        ' A replacement adds no label, so redrawing one beam does not repeat its name.
        If Reemplazar >= 0 And Reemplazar < ModelObject.Entities.Count Then
            ModelObject.Entities(Reemplazar) = Planta
        Else
            ModelObject.Entities.Add(Planta)
            ' The name sits at the midpoint of the unextended length, without the offset.
            Dim Texto As New LeaderAndText(New Point3D(X + Largo / 2 * Math.Cos(Angulo), Y + Largo / 2 * Math.Sin(Angulo), Z), Nombre, New Font("Tahoma", 8), Color.Black, New Vector2D(0, 10))
            ModelObject.Labels.Add(Texto)
        End If
    End Sub

    ''' <summary>
    ''' Columna en planta en (X, Y) girada Angulo grados: Seccion es "x,y,…" del contorno
    ''' (Rectangular, Other) o el diámetro (Circular); el contorno se centra en el punto.
    ''' </summary>
    Public Sub DrawColumnsInPlan(ModelObject As Object, Seccion As String, Forma As String, Datos As List(Of KeyValuePair(Of Short, Object)), Angulo As Object, X As Object, Y As Object, Z As Double, DesfaseZ As Double, Orientacion As String)
        Dim U As New List(Of Double), V As New List(Of Double)
        If Forma = "Circular" Then
            For k = 0 To 23
                U.Add(Val(Seccion) / 2 * Math.Cos(k * Math.PI / 12)) : V.Add(Val(Seccion) / 2 * Math.Sin(k * Math.PI / 12))
            Next
        Else
            Dim Valores As New List(Of Double)
            ' Underscores and semicolons count as commas.
            For Each s In Split(Replace(Replace(Seccion, "_", ","), ";", ","), ",")
                If IsNumeric(s) Then Valores.Add(CDbl(s))
            Next
            ' Fewer than three points falls back to a 0.3 by 0.3 square.
            If Valores.Count < 6 Then Valores = New List(Of Double) From {0, 0, 0.3, 0, 0.3, 0.3, 0, 0.3}
            For k = 0 To Valores.Count - 2 Step 2
                U.Add(Valores(k)) : V.Add(Valores(k + 1))
            Next
            ' The outline is centred on its bounding box so it sits on the given point.
            Dim uc = (U.Min() + U.Max()) / 2, vc = (V.Min() + V.Max()) / 2
            For k = 0 To U.Count - 1
                U(k) -= uc : V(k) -= vc
            Next
        End If
        ' Unlike DrawBeamInPlan, this angle is given in degrees.
        Dim a As Double = Val(Angulo) * Math.PI / 180
        Dim Contorno(U.Count - 1) As Point3D
        For k = 0 To U.Count - 1
            Contorno(k) = New Point3D(Val(X) + U(k) * Math.Cos(a) - V(k) * Math.Sin(a), Val(Y) + U(k) * Math.Sin(a) + V(k) * Math.Cos(a), Z + DesfaseZ)
        Next
        Dim Planta As New devDept.Eyeshot.Translators.HatchRegion(Contorno)
        Planta.LayerName = "COLUMNS-PLAN"
        Planta.XData = Datos
        Planta.Color = Color.DimGray
        Planta.ColorMethod = colorMethodType.byEntity
        ModelObject.Entities.Add(Planta)
    End Sub

    ''' <summary>
    ''' Nombre de la sección de viga de "BxH" (unidades de pantalla); si no existe en
    ''' SeccionesBeamEstructura se agrega.
    ''' </summary>
    Public Function CheckSectionBeam(Dimension As String) As String
        If SeccionesBeamEstructura Is Nothing Then DefaultBeamSection()
        Dim d = Split(Dimension, "x")
        ' Dimensions come in display units and are divided by IDUnitsConv(9); DibujoVigaMesh
        ' multiplies by the same factor before calling, so sizes round-trip.
        Dim b As Double = Val(d(0)) / IDUnitsConv(9), h As Double = Val(d(1)) / IDUnitsConv(9)
        ' Field 5 holds the names, field 1 the bases and field 2 the heights, matched by position.
        Dim Nombres = Split(SeccionesBeamEstructura(5), "-"), Bases = Split(SeccionesBeamEstructura(1), "-"), Alturas = Split(SeccionesBeamEstructura(2), "-")
        For k = 0 To UBound(Nombres)
            ' The first entry with an equal base and height is reused.
            If k <= UBound(Bases) And k <= UBound(Alturas) AndAlso Val(Bases(k)) = b And Val(Alturas(k)) = h Then Return Nombres(k)
        Next
        ' For example base 0.3 and height 0.5 give "Bm 0.3x0.5".
        Dim Nuevo As String = "Bm " & b & "x" & h
        Dim Campos = {"Rectangular", CStr(b), CStr(h), "0", "0", Nuevo, "", ""}
        ' The new entry goes into all eight fields in the order of Campos: shape, base, height,
        ' two zeros, name and two blanks.
        For k = 0 To 7
            SeccionesBeamEstructura(k) = If(SeccionesBeamEstructura(5) = "", Campos(k), SeccionesBeamEstructura(k) & "-" & Campos(k))
        Next
        Return Nuevo
    End Function

    ''' <summary>Nombre del material de f'c dado; si no existe en MaterialesEstructura se agrega.</summary>
    Public Function CheckMaterial(Fc As String) As String
        If MaterialesEstructura Is Nothing Then DefaultMaterials()
        Dim Nombres = Split(MaterialesEstructura(0), "-"), Resistencias = Split(MaterialesEstructura(2), "-")
        For k = 0 To UBound(Nombres)
            ' Strengths are compared by number, so "28" and "28.0" match the same entry.
            If k <= UBound(Resistencias) AndAlso Val(Resistencias(k)) = Val(Fc) Then Return Nombres(k)
        Next
        ' For example f'c 28 gives "fc28".
        Dim Nuevo As String = "fc" & Val(Fc)
        ' The eighth field is 4700·√f'c rounded; for f'c 28 that is 24870.
        Dim Campos = {Nuevo, "Concrete", CStr(Val(Fc)), CStr(Val(Fc)), "0.002", "0.003", "0.005", CStr(Math.Round(4700 * Math.Sqrt(Val(Fc)))), "0.25", "0.00001", "2.4"}
        For k = 0 To 10
            MaterialesEstructura(k) = If(MaterialesEstructura(0) = "", Campos(k), MaterialesEstructura(k) & "-" & Campos(k))
        Next
        Return Nuevo
    End Function

    ''' <summary>Guarda el modelo 3D como DXF.</summary>
    Private Sub SAVE_EYE_Click(sender As Object, e As EventArgs) Handles SAVE_EYE.Click
        Dim Dialogo As New SaveFileDialog With {.Filter = "Drawing Exchange Format (*.dxf)|*.dxf", .AddExtension = True}
        If Dialogo.ShowDialog() = DialogResult.OK Then
            ' Model1 is always the one exported, and StartWork hands the DXF writer to the
            ' viewport to run.
            Model1.StartWork(New devDept.Eyeshot.Translators.WriteAutodesk(New devDept.Eyeshot.Translators.WriteAutodeskParams(Model1), Dialogo.FileName))
        End If
    End Sub
End Class
