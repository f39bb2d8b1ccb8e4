' Draws and handles mouse input for a wall-section view on the panel Cpanel. RTPuntos turns one
' bar's model geometry into twelve screen points in PointsRT, and the mouse handlers provide wheel
' zoom, middle-button panning and left-button box selection of drawn bars. Every model-to-pixel
' conversion uses one mapping, x*Section_Scale + Cpanel.Width/2 - Base*Section_Scale/2, with Y
' measured up from the panel bottom; Cpanel_MouseMove applies its inverse to show the cursor
' position. Selection depends on call order: MouseDown arms SelectionTimer, its Tick sets
' Selecting, and MouseUp tests bars against the Selection path only when the tick came first.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports devDept.Eyeshot.Translators

Partial Public Class SeccionElementoVertical

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns each wheel event into one zoom step. A positive Delta zooms in, and a Delta of zero or
    ''' below zooms out.
    ''' </summary>
    Private Sub Cpanel_MouseWheel(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Cpanel.MouseWheel
        Try
            'Use handle mouse event to keep scroll bar from moving twice (in case both movement and scroll were implemented
            Dim hme As Windows.Forms.HandledMouseEventArgs
            ' If the arguments are not HandledMouseEventArgs, DirectCast throws and the Catch ends
            ' the handler without zooming.
            hme = DirectCast(e, Windows.Forms.HandledMouseEventArgs)
            hme.Handled = True

            If e.Delta > 0 Then
                Zin_Click(Nothing, Nothing)
            Else
                Zout_Click(Nothing, Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills PointsRT with twelve pixel points for one bar. Points 0–2 are the start hook and 3 is
    ''' the start corner. Points 4 and 7 are the ends of a centred segment of length L1, and 5 and 6
    ''' sit a_val inside those ends. Point 8 is the end corner and 9–11 are the end hook. The bar
    ''' runs along X when B &gt; H and along Y otherwise, at cover distance from the face chosen by
    ''' Posicion. ValGancho is ByRef and receives "/"-separated tags for each 90° hook that is
    ''' mirrored to the opposite side.
    ''' </summary>
    Public Sub RTPuntos(B As Double, H As Double, Ganchos As String, L1 As Double, Posicion As Integer, Xo As Double, Yo As Double, BarDiam As Double, a_val As Double,
Malla As Boolean, Offset As Boolean, Off1 As Double, Off2 As Double, ByRef ValGancho As String, Estribo As Boolean)
        Try
            Dim x, y As Double
            ' Sign of the offset applied to points 3, 4, 7 and 8. It is 1 by default, -1 for
            ' Posicion 2, and 0 when a_val is 0 (see below).
            Dim scallbarinv As Integer = 1
            ' Model-unit offset applied with that sign. It stays 0 unless Estribo is set.
            Dim scallhook As Integer = 0
            Dim G_arr As String() = Split(Ganchos, "_")
            ' Multiplier on the 0.04 shift of 180° hooks. The value -1 used for stirrups reverses
            ' which side of the bar the hook lies on.
            Dim offsetgancho As Integer = 1
            ' For meshes this becomes the end offsets Off1 and Off2, and the extension formula
            ' below may replace it. The shift away from the face always reads the setting
            ' directly.
            Dim recub As Double = Settings.RecubrimientoMurosTXT.Value
            Dim OffRetX As Double = 0

            ' Forces exactly eight entries. A short list is padded with Nothing, which matches
            ' neither "180°" nor "90°", so that end gets no hook. Entries past index 7 are
            ' dropped.
            If UBound(G_arr) <> 7 Then ReDim Preserve G_arr(0 To 7)

            ' Only stirrups keep their L1. Any other bar gets L1 = 0, which then zeroes BarDiam,
            ' so the mesh extension branch below can run only for stirrups.
            If Estribo Then
                scallhook = Settings.EstriboABarraUD.Value
                offsetgancho = -1
            Else
                L1 = 0
            End If

            If L1 = 0 Then
                BarDiam = 0
            End If

            ' For meshes the hook data comes from the Mallas table instead: G_arr(2) selects the
            ' column, and rows 6 to 9 become entries 3 to 6.
            If Malla Then
                Dim ind As Integer = CInt(G_arr(2))
                ' ReDim without Preserve discards the split values, leaving entries 0 to 2 as
                ' Nothing. The index therefore has to be read before this line.
                ReDim G_arr(6)
                G_arr(3) = Mallas(6, ind)
                G_arr(4) = Mallas(7, ind)
                G_arr(5) = Mallas(8, ind)
                G_arr(6) = Mallas(9, ind)
                ' OffRetX is subtracted in the face shift below, which moves the bar 0.015 units
                ' further from the face for both Posicion 1 and 2.
                If Offset Then OffRetX = -0.015
                Off1 = recub
                Off2 = recub
            Else

            End If

            ' Places the ends relative to the central segment: recub = half the larger dimension -
            ' L1/2 - extension. Example: B=3, H=0.3, L1=1 and extension 0.2 give 1.5 - 0.5 - 0.2 =
            ' 0.8. Points 3 and 8 then sit 0.8 from each edge, 0.2 beyond the segment ends at 1.0.
            If Malla And L1 > 0 Then
                If Settings.ExtensionMallaEBCB.Checked Then
                    If B > H Then
                        recub = B / 2 - L1 / 2 - Settings.ExtensionMallaEBUD.Value
                    Else
                        recub = H / 2 - L1 / 2 - Settings.ExtensionMallaEBUD.Value
                    End If
                    Off1 = recub
                    Off2 = recub
                End If
            End If

            ' With no a_val the BarDiam pixel step is dropped. This runs before the Posicion test,
            ' which still sets scallbarinv to -1 for Posicion 2, so a stirrup's scallhook offset
            ' still applies there.
            If a_val = 0 Then
                scallbarinv = 0
                BarDiam = 0
            End If


            ' B > H selects a horizontal bar. Yo moves from the section centre to cover distance
            ' inside the bottom face (Posicion 1) or the top face (Posicion 2). Any other Posicion
            ' leaves Yo at the centre and the sign unchanged.
            If B > H Then
                If Posicion = 1 Then
                    Yo = Yo - (H / 2) + Settings.RecubrimientoMurosTXT.Value - OffRetX
                ElseIf Posicion = 2 Then
                    Yo = Yo + (H / 2) - Settings.RecubrimientoMurosTXT.Value + OffRetX
                    scallbarinv = -1
                End If


                ' A fresh twelve-element array is built for each bar, so no points from a previous
                ' call survive.
                ReDim PointsRT(0 To 11)

                '- Refuerzo de la Esquina refuerzo S
                x = (Xo - B / 2 + Off1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                ' Points 3, 4, 7 and 8 are offset by scallhook model units and BarDiam pixels,
                ' while 5 and 6 stay on Yo. Example: S=100, height 400, Altura 3, Yo=0.2,
                ' scallhook 0.05, BarDiam 2, sign 1: 0.15*100 + 200 - 150 = 65, so y = 400 - 65 -
                ' 2 = 333, against 400 - 70 = 330 for point 5.
                y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) -
                        BarDiam * scallbarinv
                PointsRT(3) = New Point(CInt(x), CInt(y))

                '- Punto Transici¢n
                x = (Xo - B / 2 + (B - L1) / 2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                ' (B - L1)/2 centres the segment across the width. With L1 = 0, points 4 and 7
                ' both fall on the centre.
                PointsRT(4) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo S1
                x = (Xo - B / 2 + (B - L1) / 2 + a_val) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                y = Cpanel.Height - (Yo * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(5) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo N1
                x = (Xo - B / 2 + (B - L1) / 2 + L1 - a_val) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                PointsRT(6) = New Point(CInt(x), CInt(y))

                '- Punto Transici¢n
                x = (Xo - B / 2 + (B - L1) / 2 + L1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - BarDiam * scallbarinv
                PointsRT(7) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo N
                x = (Xo + B / 2 - Off2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                PointsRT(8) = New Point(CInt(x), CInt(y))

                ' The 180° start-hook tip, point 0, sits G_arr(5) units inward along the bar.
                ' Points 0–2 are shifted 0.04 units off the bar line: up on screen for Posicion 1
                ' and down otherwise, reversed for stirrups. Point 2 reaches 0.01 units past the
                ' corner on the outer side.
                If G_arr(3) = "180°" Then                                                                             'Gancho inferior izq
                    x = (Xo - B / 2 + Off1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + (CDbl(G_arr(5)) * Section_Scale)
                    y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - (BarDiam * scallbarinv)
                    If Posicion = 1 Then
                        y -= ((0.04) * Section_Scale * offsetgancho)
                    Else
                        y += ((0.04) * Section_Scale * offsetgancho)
                    End If
                    PointsRT(0) = New Point(CInt(x), CInt(y))
                    x = (Xo - B / 2 + Off1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                    PointsRT(1) = New Point(CInt(x), CInt(y))
                    x = (Xo - B / 2 + Off1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 - (0.01 * Section_Scale)
                    PointsRT(2) = New Point(CInt(x), CInt(y))
                ElseIf G_arr(3) = "90°" Then                                                'Gancho inferior izq
                    x = (Xo - B / 2 + Off1) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                    y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - (BarDiam * scallbarinv)
                    If Posicion = 1 Then
                        y -= (CType(G_arr(5), Double) * Section_Scale)
                    Else
                        y += (CType(G_arr(5), Double) * Section_Scale)
                    End If
                    PointsRT(0) = New Point(CInt(x), CInt(y))
                    PointsRT(1) = PointsRT(0)
                    PointsRT(2) = PointsRT(0)
                    Dim Automatico As Boolean = False

                    ' The side check runs only when WallAuxSections has at least two slots. If no
                    ' path contains the hook tip, the tip is mirrored across the bar by twice its
                    ' length. Example: bar at y 300, length 0.1, S=100: the tip moves from 290 to
                    ' 310.
                    If UBound(WallAuxSections) > 0 Then
                        For k As Integer = 0 To UBound(WallAuxSections)
                            If Not WallAuxSections(k) Is Nothing Then
                                If WallAuxSections(k).IsVisible(PointsRT(0)) Then
                                    Automatico = True
                                    Exit For
                                End If
                            End If
                        Next
                        If Not Automatico Then
                            If Posicion = 1 Then
                                PointsRT(2).Y += ((2 * CType(G_arr(5), Double) * Section_Scale))
                                ' This is a plain assignment, while the other tags append. A
                                ' flipped horizontal start hook therefore replaces whatever the
                                ' caller passed in ValGancho.
                                ValGancho = "Iz_1_Abajo/"
                            Else
                                PointsRT(2).Y -= ((2 * CType(G_arr(5), Double) * Section_Scale))
                                ValGancho = "Iz_2_Arriba/"
                            End If
                            PointsRT(0) = PointsRT(2)
                            PointsRT(1) = PointsRT(2)
                        End If
                    End If

                Else
                    ' Any other hook text collapses the three hook points onto corner 3. The array
                    ' keeps twelve points but no hook is visible.
                    PointsRT(0) = PointsRT(3)
                    PointsRT(1) = PointsRT(3)
                    PointsRT(2) = PointsRT(3)
                End If

                ' The end hook mirrors the start-hook logic using G_arr(4) and G_arr(6). Points
                ' are built as 11, 10, 9, so 11 is the free tip and 9 lies next to corner 8.
                If G_arr(4) = "180°" Then                                                                             'Gancho inferior der
                    x = (Xo + B / 2 - Off2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 - (CDbl(G_arr(6)) * Section_Scale)
                    y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - (BarDiam * scallbarinv)
                    If Posicion = 1 Then
                        y -= ((0.04) * Section_Scale * offsetgancho)
                    Else
                        y += ((0.04) * Section_Scale * offsetgancho)
                    End If
                    PointsRT(11) = New Point(CInt(x), CInt(y))
                    x = (Xo + B / 2 - Off2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                    PointsRT(10) = New Point(CInt(x), CInt(y))
                    x = (Xo + B / 2 - Off2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + (0.01 * Section_Scale)
                    PointsRT(9) = New Point(CInt(x), CInt(y))

                ElseIf G_arr(4) = "90°" Then                                                                          'Gancho inferior der
                    x = (Xo + B / 2 - Off2) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                    y = Cpanel.Height - ((Yo - scallhook * scallbarinv) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - (BarDiam * scallbarinv)
                    If Posicion = 1 Then
                        y -= (CType(G_arr(6), Double) * Section_Scale)
                    Else
                        y += (CType(G_arr(6), Double) * Section_Scale)
                    End If
                    PointsRT(9) = New Point(CInt(x), CInt(y))
                    PointsRT(10) = PointsRT(9)
                    PointsRT(11) = PointsRT(9)

                    ' Tested on point 11, since all three end points are still equal here.
                    If UBound(WallAuxSections) > 0 Then

                        Dim Automatico As Boolean = False
                        If UBound(WallAuxSections) > 0 Then
                            For k As Integer = 0 To UBound(WallAuxSections)
                                If Not WallAuxSections(k) Is Nothing Then
                                    If WallAuxSections(k).IsVisible(PointsRT(11)) Then
                                        Automatico = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If Not Automatico Then
                                If Posicion = 1 Then
                                    PointsRT(9).Y += ((2 * CType(G_arr(6), Double) * Section_Scale))
                                    ValGancho &= "D_1_Abajo/"
                                Else
                                    PointsRT(9).Y -= ((2 * CType(G_arr(6), Double) * Section_Scale))
                                    ValGancho &= "D_2_Arriba/"
                                End If
                                PointsRT(10) = PointsRT(9)
                                PointsRT(11) = PointsRT(9)
                            End If
                        End If
                    End If

                Else
                    PointsRT(9) = PointsRT(8)
                    PointsRT(10) = PointsRT(8)
                    PointsRT(11) = PointsRT(8)
                End If
            Else

                ' For a vertical bar, Xo moves to cover distance inside the left face (Posicion 1)
                ' or the right face (Posicion 2). The points run upward from Off1 above the bottom
                ' edge to Off2 below the top edge.
                If Posicion = 1 Then
                    Xo = Xo - (B / 2) + Settings.RecubrimientoMurosTXT.Value - OffRetX
                ElseIf Posicion = 2 Then
                    Xo = Xo + (B / 2) - Settings.RecubrimientoMurosTXT.Value + OffRetX
                    scallbarinv = -1
                End If


                ReDim PointsRT(0 To 11)

                '- Refuerzo de la Esquina refuerzo S
                x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                ' Here scallhook and BarDiam both shift points 3, 4, 7 and 8 to the right for a
                ' sign of 1 and to the left for -1, while 5 and 6 stay on Xo.
                y = Cpanel.Height - ((Yo - H / 2 + Off1) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(3) = New Point(CInt(x), CInt(y))

                '- Punto Transici¢n
                y = Cpanel.Height - ((Yo - H / 2 + (H - L1) / 2) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(4) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo S1
                x = Xo * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2
                y = Cpanel.Height - ((Yo - H / 2 + (H - L1) / 2 + a_val) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(5) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo N1
                y = Cpanel.Height - ((Yo - H / 2 + (H - L1) / 2 + L1 - a_val) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(6) = New Point(CInt(x), CInt(y))

                '- Punto Transici¢n
                x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                y = Cpanel.Height - ((Yo - H / 2 + (H - L1) / 2 + L1) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(7) = New Point(CInt(x), CInt(y))

                '- Refuerzo de la Esquina refuerzo N
                y = Cpanel.Height - ((Yo + H / 2 - Off2) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                PointsRT(8) = New Point(CInt(x), CInt(y))

                ' For a 180° start hook on a vertical bar, point 0 is G_arr(5) units above the
                ' bottom corner. Points 0–2 shift 0.04 units sideways: right for Posicion 1, left
                ' otherwise, reversed for stirrups. Point 2 reaches 0.01 units below the corner.
                If G_arr(3) = "180°" Then                                                                             'Gancho inferior izq
                    x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                    y = Cpanel.Height - ((Yo - H / 2 + Off1) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - CType(G_arr(5), Double) * Section_Scale
                    If Posicion = 1 Then
                        x += ((0.04) * Section_Scale * offsetgancho)
                    Else
                        x -= ((0.04) * Section_Scale * offsetgancho)
                    End If
                    PointsRT(0) = New Point(CInt(x), CInt(y))
                    y = Cpanel.Height - ((Yo - H / 2 + Off1) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                    PointsRT(1) = New Point(CInt(x), CInt(y))
                    y = Cpanel.Height - ((Yo - H / 2 + Off1) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) + (0.01 * Section_Scale)
                    PointsRT(2) = New Point(CInt(x), CInt(y))
                ElseIf G_arr(3) = "90°" Then                                                'Gancho inferior izq
                    ' For a 90° start hook, the tip moves G_arr(5) units sideways from corner 3,
                    ' right for Posicion 1 and left otherwise. The same containment test can then
                    ' mirror it.
                    x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                    y = PointsRT(3).Y
                    If Posicion = 1 Then
                        x += (CType(G_arr(5), Double) * Section_Scale)
                    Else
                        x -= (CType(G_arr(5), Double) * Section_Scale)
                    End If
                    PointsRT(0) = New Point(CInt(x), CInt(y))
                    PointsRT(1) = PointsRT(0)
                    PointsRT(2) = PointsRT(0)
                    Dim Automatico As Boolean = False
                    If UBound(WallAuxSections) > 0 Then
                        For k As Integer = 0 To UBound(WallAuxSections)
                            If Not WallAuxSections(k) Is Nothing Then
                                If WallAuxSections(k).IsVisible(PointsRT(0)) Then
                                    Automatico = True
                                    Exit For
                                End If
                            End If
                        Next
                        If Not Automatico Then
                            If Posicion = 1 Then
                                PointsRT(2).X -= ((2 * CType(G_arr(5), Double) * Section_Scale))
                                ValGancho &= "In_1_Izquierda/"
                            Else
                                PointsRT(2).X += ((2 * CType(G_arr(5), Double) * Section_Scale))
                                ValGancho &= "In_2_Derecha/"
                            End If
                            PointsRT(0) = PointsRT(2)
                            PointsRT(1) = PointsRT(2)
                        End If
                    End If
                Else
                    PointsRT(0) = PointsRT(3)
                    PointsRT(1) = PointsRT(3)
                    PointsRT(2) = PointsRT(3)
                End If

                If G_arr(4) = "180°" Then                                                                             'Gancho inferior der
                    x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                    ' Screen Y grows downward, so adding G_arr(6)*S puts point 11 G_arr(6) units
                    ' below the top corner. Point 9 ends up 0.01 units above the corner.
                    y = Cpanel.Height - ((Yo + H / 2 - Off2) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) + CType(G_arr(6), Double) * Section_Scale
                    If Posicion = 1 Then
                        x += ((0.04) * Section_Scale * offsetgancho)
                    Else
                        x -= ((0.04) * Section_Scale * offsetgancho)
                    End If
                    PointsRT(11) = New Point(CInt(x), CInt(y))
                    y = Cpanel.Height - ((Yo + H / 2 - Off2) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2)
                    PointsRT(10) = New Point(CInt(x), CInt(y))
                    y = Cpanel.Height - ((Yo + H / 2 - Off2) * Section_Scale + Cpanel.Height / 2 - Altura * Section_Scale / 2) - (0.01 * Section_Scale)
                    PointsRT(9) = New Point(CInt(x), CInt(y))

                ElseIf G_arr(4) = "90°" Then                                                                          'Gancho inferior der

                    x = (Xo + scallhook * scallbarinv) * Section_Scale + Cpanel.Width / 2 - Base * Section_Scale / 2 + BarDiam * scallbarinv
                    y = PointsRT(8).Y
                    ' Posicion 3 bends and flips this hook the same way as Posicion 1. Everywhere
                    ' else, 3 falls to the Else branches.
                    If Posicion = 1 Or Posicion = 3 Then
                        x += (CType(G_arr(6), Double) * Section_Scale)
                    Else
                        x -= (CType(G_arr(6), Double) * Section_Scale)
                    End If
                    PointsRT(9) = New Point(CInt(x), CInt(y))
                    PointsRT(10) = PointsRT(9)
                    PointsRT(11) = PointsRT(9)
                    Dim Automatico As Boolean = False

                    If UBound(WallAuxSections) > 0 Then
                        For k As Integer = 0 To UBound(WallAuxSections)
                            If Not WallAuxSections(k) Is Nothing Then
                                If WallAuxSections(k).IsVisible(PointsRT(9)) Then
                                    Automatico = True
                                    Exit For
                                End If
                            End If
                        Next
                        If Not Automatico Then
                            If Posicion = 1 Or Posicion = 3 Then
                                PointsRT(9).X -= ((2 * CType(G_arr(6), Double) * Section_Scale))
                                ValGancho &= "Su_1_Izquierda/"
                            Else
                                PointsRT(9).X += ((2 * CType(G_arr(6), Double) * Section_Scale))
                                ValGancho &= "Su_2_Derecha/"
                            End If
                            PointsRT(10) = PointsRT(9)
                            PointsRT(11) = PointsRT(9)
                        End If
                    End If
                Else
                    PointsRT(9) = PointsRT(8)
                    PointsRT(10) = PointsRT(8)
                    PointsRT(11) = PointsRT(8)
                End If
            End If
        Catch ex As Exception

        End Try

        ' This sits outside the Try, so it also runs after a failed computation. It drops the
        ' trailing "/" left by the appends: "In_1_Izquierda/Su_1_Izquierda/" becomes
        ' "In_1_Izquierda/Su_1_Izquierda". A Nothing value compares equal to "" and is skipped.
        If ValGancho <> "" Then
            If ValGancho.Last = "/" Then
                ValGancho = ValGancho.Remove(ValGancho.Length - 1)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Converts the cursor to model coordinates, updates the coordinate label, tracks the moving
    ''' corner of the selection box, and scrolls the container while panning.
    ''' </summary>
    Private Sub Cpanel_MouseMove(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Cpanel.MouseMove
        Try
            Dim xPix As Double = e.X
            ' Y is flipped to bottom-up so the inverse mapping matches the drawing. Example: Base
            ' 2, S=100, width 400: pixel x 300 gives (300 + 100 - 200)/100 = 2, the right end of
            ' the Base span.
            Dim yPix As Double = Cpanel.Height - e.Y
            MouseX = Math.Round((xPix + Base * Section_Scale / 2 - Cpanel.Width / 2) / Section_Scale, 2)     '[units]
            MouseY = Math.Round((yPix + Altura * Section_Scale / 2 - Cpanel.Height / 2) / Section_Scale, 2)   '[units]

            ' IDUnitsConv(9) and IDUnits(9) apply to the label only. MouseX and MouseY stay in
            ' model units, rounded to two decimals.
            MCoordinates2.Text = "(" & MouseX * IDUnitsConv(9) & IDUnits(9) & " ," & MouseY * IDUnitsConv(9) & IDUnits(9) & ")"

            ' Slots 1 and 2 hold the moving corner, which pairs with the anchor that MouseDown
            ' stores in slots 3 and 4.
            SelectionXY(1) = e.X
            SelectionXY(2) = e.Y
            ' The panel repaints only after the timer has declared a drag, so plain hovering does
            ' not redraw it.
            If Selecting Then Cpanel.Refresh()

            If Pan Then
                ' MouseDown seeds ScrollOrigin with scroll values, but from the first move on it
                ' holds the last cursor X and Y, so it only gates scrolling to moves that changed
                ' that coordinate. Each scroll subtracts the full offset from PanOrigin, not from
                ' the previous move. A Value outside the scrollbar range throws, which ends the
                ' handler for that move.
                If ScrollOrigin(1) <> e.Y Then
                    SectionContainer.VerticalScroll.Value = (SectionContainer.VerticalScroll.Value - e.Y + PanOrigin(1))
                    SectionContainer.Refresh()
                    SectionContainer.VerticalScroll.Value = (SectionContainer.VerticalScroll.Value - e.Y + PanOrigin(1))
                    ScrollOrigin(1) = e.Y
                End If
                If ScrollOrigin(0) <> e.X Then
                    SectionContainer.HorizontalScroll.Value = (SectionContainer.HorizontalScroll.Value - e.X + PanOrigin(0))
                    SectionContainer.Refresh()
                    SectionContainer.HorizontalScroll.Value = (SectionContainer.HorizontalScroll.Value - e.X + PanOrigin(0))
                    ScrollOrigin(0) = e.X
                End If
                ' SizeAll marks an active pan, and every move without a pan resets the cursor to
                ' the arrow.
                Me.Cursor = Cursors.SizeAll
            Else
                Me.Cursor = Cursors.Arrow
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A left press anchors a possible selection box and starts SelectionTimer. The press becomes a
    ''' box selection only if the timer ticks before release. A middle press starts a pan.
    ''' </summary>
    Private Sub Cpanel_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Cpanel.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                SelectionXY(3) = e.X
                SelectionXY(4) = e.Y
                Me.Selecting = False
                SelectionTimer.Enabled = True
                SelectionTimer.Start()
            End If

            If e.Button = Windows.Forms.MouseButtons.Middle Then
                Pan = True
                PanOrigin(0) = e.X
                PanOrigin(1) = e.Y
                ' Slot 0 gets the vertical scroll value and slot 1 the horizontal one, but
                ' MouseMove compares slot 0 with X and slot 1 with Y.
                ScrollOrigin(0) = (SectionContainer.VerticalScroll.Value)
                ScrollOrigin(1) = (SectionContainer.HorizontalScroll.Value)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ends panning, then on a left release rebuilds the bar selection. Every bar command is
    ''' disabled first and re-enabled only when at least one bar falls inside the box.
    ''' </summary>
    Private Sub Cpanel_MouseUp(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Cpanel.MouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Middle Then Pan = False

            If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

            CopyBar.Enabled = False
            MoveBar.Enabled = False
            MirrorBar.Enabled = False
            DeleteBar.Enabled = False
            TypeBar.Enabled = False

            ' Resets to a single False entry, so a click without a completed drag leaves no bar
            ' selected.
            ReDim SelectedBars(0)

            If Selecting Then
                Selecting = False

                ' Selection is the box path. Without it no bar is tested and the timer is shut
                ' down.
                If Selection Is Nothing Then
                    SelectionTimer.Enabled = False
                    SelectionTimer.Stop()
                    Exit Sub
                Else
                    ' The array is sized by grid rows, but the loop runs over SectionGraphicBar,
                    ' so SectionGraphicBar must have no more entries than RDataGrid has rows.
                    ReDim SelectedBars(RDataGrid.RowCount - 1)
                End If


                For i As Integer = 0 To UBound(SectionGraphicBar)
                    SelectedBars(i) = False
                    ' A bar counts as selected when the first point of its path lies inside the
                    ' box, even if the rest of the bar extends outside it.
                    If Selection.IsVisible(SectionGraphicBar(i).PathPoints(0)) Then
                        SelectedBars(i) = True
                        CopyBar.Enabled = True
                        MoveBar.Enabled = True
                        MirrorBar.Enabled = True
                        DeleteBar.Enabled = True
                        TypeBar.Enabled = True
                    End If
                Next
                Cpanel.Refresh()
            End If

            ' Selecting is always False by this point. Each left release that gets here therefore
            ' stops the timer, which keeps a quick click from becoming a selection on a later
            ' tick.
            If Selecting = False Then
                SelectionTimer.Enabled = False
                SelectionTimer.Stop()
                Cpanel.Refresh()
            End If

            Pan = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works as a one-shot: it marks the press as a drag and disables itself, so it fires at most
    ''' once per MouseDown.
    ''' </summary>
    Private Sub SelectionTimer_Tick(sender As Object, e As EventArgs) Handles SelectionTimer.Tick
        Try
            Selecting = True
            SelectionTimer.Enabled = False
            SelectionTimer.Stop()
        Catch ex As Exception
        End Try
    End Sub


End Class
