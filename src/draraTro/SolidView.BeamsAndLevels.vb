' Draws beams and structural level markers into a 3D model object. DibujoVigaMesh walks the shared
' DisBeams table, where each column is one beam. For each beam it works out the plan angle, fills
' in a missing section string, adds a midpoint label and hands the geometry to DrawSampleSection.
' DibujoNiveles sizes its level lines from the bounding boxes of entities already in the model, so
' anything drawn earlier widens the level frame.
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry

Partial Public Class SolidView
    Inherits Form

    ''' <summary>
    ''' Index -1 draws every beam, optionally only those on level Nivel; any other Index draws only
    ''' that column and then returns.
    ''' </summary>
    Public Sub DibujoVigaMesh(ModelObject As Object, Nivel As String, Index As Long)

        Dim txt As LeaderAndText
        Dim SectionsArray As String()

        Dim Cant As Long = 0
        ' Only runs when the second upper bound exceeds 1, so a table with fewer than three beam
        ' columns draws nothing.
        If UBound(DisBeams, 2) > 1 Then
            For B = 0 To UBound(DisBeams, 2)
                ' Forces the counter to the requested column on the first pass; the exit at the
                ' end of the body stops the loop after it.
                If Index <> -1 Then B = Index
                If Nivel <> "" Then
                    If Nivel <> DisBeams(2, B) Then GoTo siguiente
                End If
                ' Plan angle from the start point (rows 20, 21) to the end point (rows 23, 24),
                ' rounded to 3 decimals. The 0.00012 added to dx avoids dividing by zero, so a
                ' beam from (0,0) to (0,5) gives Atan(5/0.00012), nearly π/2.
                Dim AngZ As Double = Math.Atan((Math.Round(CDbl(DisBeams(24, B)), 3) - Math.Round(CDbl(DisBeams(21, B)), 3)) / ((Math.Round(CDbl(DisBeams(23, B)), 3) - Math.Round(CDbl(DisBeams(20, B)), 3)) + 0.00012))
                ' Atan only covers -π/2 to π/2, so a beam pointing toward negative X is turned by
                ' π. For example, (4,0) to (0,0) gives 0 + π.
                If Math.Round(CDbl(DisBeams(23, B)), 3) - Math.Round(CDbl(DisBeams(20, B)), 3) < 0 Then AngZ = AngZ + Math.PI
                Dim Tbase As Double
                ' A missing width (row 5) or height (row 9) defaults to 0.3.
                If DisBeams(5, B) = Nothing Then Tbase = 0.3 Else Tbase = DisBeams(5, B)
                Dim Alt As Double
                If DisBeams(9, B) = Nothing Then Alt = 0.3 Else Alt = DisBeams(9, B)
                SectionsArray = Split(DisBeams(6, B), "-")
                ' The section in row 6 must have three dash-separated parts. Otherwise it is
                ' rebuilt from scaled width x height and the row 10 material, then written back to
                ' the table.
                If UBound(SectionsArray) <> 2 Or SectionsArray(0) = "" Then
                    Dim ncX As String = Tbase * (IDUnitsConv(9)) & "x" & Alt * (IDUnitsConv(9))
                    Dim ncY As String = DisBeams(10, B)
                    DisBeams(6, B) = CheckSectionBeam(ncX) & "-" & CheckMaterial(ncY)
                    SectionsArray = Split(DisBeams(6, B), "-")
                End If
                ' Codes attached to the drawn entity: 1000 is the beam column, 1001 is the type
                ' tag, and 1002 is the matching Av_Beams column when one is found.
                Dim listEntityData As New List(Of KeyValuePair(Of Short, Object))
                listEntityData.Add(New KeyValuePair(Of Short, Object)(1000, B))
                listEntityData.Add(New KeyValuePair(Of Short, Object)(1001, "Beam"))
                ' A beam matches an Av_Beams column when its name (row 1) appears in that column's
                ' comma list and the levels agree. The first match is drawn blue with the red
                ' Av_Beams row 1 label.
                For I = 0 To UBound(Av_Beams, 2)
                    Dim VarNom As String() = Split(Av_Beams(2, I), ",")
                    For J = 0 To UBound(VarNom)
                        If VarNom(J) = DisBeams(1, B) And Av_Beams(3, I) = DisBeams(2, B) Then
                            ' Label sits at the XY midpoint of the ends, 0.2 above the start
                            ' elevation.
                            txt = New LeaderAndText(New Point3D((DisBeams(20, B) + DisBeams(23, B)) / 2, (DisBeams(21, B) + DisBeams(24, B)) / 2, DisBeams(22, B) + 0.2), Av_Beams(1, I), New Font("Tahoma", 8), Color.Red, New Vector2D(0, 10))
                            txt.FillColor = Color.White
                            txt.Alignment = ContentAlignment.BottomCenter
                            ModelObject.Labels.Add(txt)
                            listEntityData.Add(New KeyValuePair(Of Short, Object)(1002, I))
                            DrawSampleSection(ModelObject, "S-BEAMS", Color.DodgerBlue, Tbase & "," & Alt, "Rectangular", DisBeams(3, B), listEntityData, 0, 0, (AngZ * 180 / Math.PI), DisBeams(20, B), DisBeams(21, B), DisBeams(22, B), "Horizontal")
                            GoTo siguiente
                        End If
                    Next J
                Next I
                ' Reached only when no Av_Beams entry matched: the beam keeps its own name and is
                ' drawn grey.
                txt = New LeaderAndText(New Point3D((DisBeams(20, B) + DisBeams(23, B)) / 2, (DisBeams(21, B) + DisBeams(24, B)) / 2, DisBeams(22, B) + 0.2), DisBeams(1, B), New Font("Tahoma", 8), Color.Black, New Vector2D(0, 10))
                txt.FillColor = Color.LightGray
                txt.Alignment = ContentAlignment.BottomCenter
                ModelObject.Labels.Add(txt)
                DrawSampleSection(ModelObject, "S-BEAMS", Color.LightGray, Tbase & "," & Alt, "Rectangular", DisBeams(3, B), listEntityData, 0, 0, (AngZ * 180 / Math.PI), DisBeams(20, B), DisBeams(21, B), DisBeams(22, B), "Horizontal")
siguiente:
                ' Counts every visited column, including those skipped by the level filter.
                Cant += 1

                If Index <> -1 Then
                    FormularioPpal.ColumnStatusLabel.Text = "Listo"
                    Exit Sub
                End If
            Next B
        End If
    End Sub

    Public Sub DibujoNiveles(ModelObject As Object, Strings As Boolean, Plane As String)
        Dim NivelInf, NivelSup As Double
        ' EjeModInf holds the X minimum and maximum, and EjeModSup holds the Y minimum and
        ' maximum.
        Dim EjeModInf(1), EjeModSup(1) As Double
        Dim Escala As Double = 5.0
        Dim NuevoTexto As LeaderAndText

        ' Determinar los extremos de la mesh de puntos
        EjeModInf(0) = 99999
        EjeModInf(1) = -99999
        EjeModSup(0) = 99999
        EjeModSup(1) = -99999
        For Each ent In ModelObject.Entities
            If ent.BoxMax.X > EjeModInf(1) Then EjeModInf(1) = ent.BoxMax.X
            If ent.BoxMax.Y > EjeModSup(1) Then EjeModSup(1) = ent.BoxMax.Y
            If ent.BoxMin.X < EjeModInf(0) Then EjeModInf(0) = ent.BoxMin.X
            If ent.BoxMin.Y < EjeModSup(0) Then EjeModSup(0) = ent.BoxMin.Y
        Next
        ' With no entities the sentinels remain, so the extents fall back to -10..10.
        If EjeModInf(0) = 99999 Then EjeModInf(0) = -10
        If EjeModInf(1) = -99999 Then EjeModInf(1) = 10
        If EjeModSup(0) = 99999 Then EjeModSup(0) = -10
        If EjeModSup(1) = -99999 Then EjeModSup(1) = 10

        ' Pads each side by Escala, so an empty model spans -15..15.
        EjeModInf(0) = EjeModInf(0) - Escala
        EjeModInf(1) = EjeModInf(1) + Escala
        EjeModSup(0) = EjeModSup(0) - Escala
        EjeModSup(1) = EjeModSup(1) + Escala

        ' Each entry is "name,elevation". The first empty name ends the loop, and the first entry
        ' gives NivelInf.
        For I = 0 To UBound(NivelesEstructurales)
            Dim NivelSt() As String = Split(NivelesEstructurales(I), ",")
            If NivelSt(0) = "" Then Exit For
            If I = 0 Then NivelInf = NivelSt(1)
            ' NivelSup keeps the elevation of the last named level, which is passed to
            ' DibujoEjes.
            NivelSup = NivelSt(1)

            ' Xh1 runs along X at the maximum Y and Xh2 runs along Y at the minimum X, forming an
            ' L at the level's elevation.
            Dim Xh1 As New devDept.Eyeshot.Entities.Line(EjeModInf(0), EjeModSup(1), NivelSt(1), EjeModInf(1), EjeModSup(1), NivelSt(1)) 'Eje X
            Xh1.LayerName = "LEVELS"
            Xh1.LineTypeScale = 100
            Dim Xh2 As New devDept.Eyeshot.Entities.Line(EjeModInf(0), EjeModSup(0), NivelSt(1), EjeModInf(0), EjeModSup(1), NivelSt(1)) 'Eje Y
            Xh2.LayerName = "LEVELS"
            Xh2.LineTypeScale = 100
            ' True adds a 3D text entity turned upright at the corner; false adds a screen label
            ' there instead.
            If Strings = True Then
                Dim Text1 As New devDept.Eyeshot.Entities.Text(0, 0, NivelSt(0), 1)
                Text1.Rotate(Math.PI / 2, Vector3D.AxisZ)
                Text1.Rotate(Math.PI / 2, Vector3D.AxisY)
                Text1.Translate(EjeModInf(0), EjeModSup(0), NivelSt(1))
                Text1.StyleName = "TECHNIC"
                Text1.LayerName = "LEVELS"
                ModelObject.Entities.Add(Text1)
            Else
                NuevoTexto = New LeaderAndText(New Point3D(EjeModInf(0), EjeModSup(0), NivelSt(1)), NivelSt(0), New Font("Tahoma", 8), Color.White, New Vector2D(0, 10))
                NuevoTexto.FillColor = Color.Red
                NuevoTexto.Alignment = ContentAlignment.BottomCenter
                ModelObject.Labels.Add(NuevoTexto)
            End If
            ModelObject.Entities.Add(Xh1)
            ModelObject.Entities.Add(Xh2)

        Next I
        ' Axes are drawn only when no plane is given, using the last level's elevation.
        If Plane = "" Then DibujoEjes(ModelObject, NivelSup)

    End Sub

End Class
