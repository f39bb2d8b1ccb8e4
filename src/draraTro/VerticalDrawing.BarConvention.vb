' Writes the DXF text for one reinforcing-bar marker or label into the shared DxfEntities buffer.
' DXFid is incremented after every appended entity so that handles stay unique across calls. A
' numeric convention code draws a circle of radius radio plus a glyph chosen by that code. Any
' other value is written as rotated, mid-centred MText at XT, YT, with an optional enclosing
' circle. DXFid, the layers and the text settings must be set up before this is called.
Imports alvenex
Imports devDept.CustomControls
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept
Imports devDept.Eyeshot.Control
Imports devDept.Geometry
Imports devDept.Serialization
Imports WinForms = System.Windows.Forms
Imports Microsoft.Win32
Imports System.Math
Imports System.Data.SqlClient
Imports devDept.Eyeshot.Entities
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models
Imports Azure.Storage
Imports WallFunctions

Partial Module VerticalDrawing


    ''' <summary>
    ''' X, Y and radio place the symbol; XT, YT and Rot place a text label; EscalaCirculo scales the
    ''' enclosing circle; Seccion selects section-scaled text height.
    ''' </summary>
    Public Sub DibujoConvencion(X As Double, Y As Double, ConventionType As String, radio As Double, XT As Double, YT As Double, Rot As Double, EscalaCirculo As Double, Seccion As Boolean, Circulo As Boolean) 'DIBUJO CIRCULOS DE LAS BARRAS

        ' q1 and q1_ hold the start and end points of each line segment; index 2 is never used.
        Dim q1(2), q1_(2) As Double
        ' The sign factor becomes -1 on the second pass of the cross so the arms are mirrored.
        Dim FF As Integer = 1
        ' The numeric comparisons below convert the string implicitly, so "3" matches 3; code 2
        ' and unlisted numbers get only the outer circle.
        If IsNumeric(ConventionType) Then
            DxfEntities.AppendText(DXF.Circle(DXFid, Barnotationlayer, X, Y, radio)) 'blackcircle
            DXFid += 1
            If ConventionType = 0 Then 'cuadradito solido
                ' Code 0 draws a single diagonal from the lower-left to the upper-right corner of
                ' the circle's bounding square.
                q1(0) = X - radio : q1(1) = Y - radio : q1_(0) = X + radio : q1_(1) = Y + radio
                DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, q1(0), q1(1), q1_(0), q1_(1)))
                DXFid += 1
            Else
                If ConventionType = 1 Then 'X
                    q1(0) = X - radio : q1(1) = Y - radio : q1_(0) = X + radio : q1_(1) = Y + radio
                    DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, q1(0), q1(1), q1_(0), q1_(1)))
                    DXFid += 1
                    ' The second diagonal runs upper-left to lower-right, completing the X.
                    q1(0) = X - radio : q1(1) = Y + radio : q1_(0) = X + radio : q1_(1) = Y - radio
                    DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, q1(0), q1(1), q1_(0), q1_(1)))
                    DXFid += 1
                Else
                    If ConventionType = 2 Then 'circulito vacio
                    Else
                        If ConventionType = 3 Then 'circulo sólido
                            DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, radio, 0))
                            DXFid += 1
                        Else
                            If ConventionType = 6 Then 'circulo sólido 170°-10°
                                ' Codes 3, 6 and 7 differ only in the final HatchCircle argument:
                                ' 0, 170 or 10.
                                DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, radio, 170))
                                DXFid += 1
                            Else
                                If ConventionType = 7 Then 'círculo sólido 10°-170°
                                    DxfEntities.AppendText(DXF.HatchCircle(DXFid, Barnotationlayer, patternName, X, Y, radio, 10))
                                    DXFid += 1
                                Else
                                    If ConventionType = 4 Then 'CRUZ
                                        ' With X=0, Y=0 and radio=1, pass 1 draws (0,1)-(0,1.9)
                                        ' and (1,0)-(1.9,0), and pass 2 mirrors them to negative
                                        ' offsets, giving four ticks outside the circle.
                                        For i = 1 To 2
                                            If i = 2 Then FF = -1
                                            q1(0) = X : q1(1) = (radio * FF) + Y : q1_(0) = X : q1_(1) = ((1.9 * radio) * FF) + Y
                                            DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, q1(0), q1(1), q1_(0), q1_(1)))
                                            DXFid += 1
                                            q1(0) = X + (radio * FF) : q1(1) = Y : q1_(0) = X + ((1.9 * radio) * FF) : q1_(1) = Y
                                            DxfEntities.AppendText(DXF.Line(DXFid, Barnotationlayer, q1(0), q1(1), q1_(0), q1_(1)))
                                            DXFid += 1
                                        Next
                                    Else
                                        If ConventionType = 5 Then 'circulo blanco
                                            ' The inner circle has radius radio/1.95, for example
                                            ' about 0.513 when radio is 1.
                                            DxfEntities.AppendText(DXF.Circle(DXFid, Barnotationlayer, X, Y, radio / 1.95))
                                            DXFid += 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Replace removes every "!" in the label, not only the leading one that triggers it.
            If InStr(ConventionType, "!") = 1 Then ConventionType = ConventionType.Replace("!", "")
            If Seccion Then
                DxfEntities.AppendText(DXF.Circle(DXFid, Barnotationlayer, X, Y, radio))
                DXFid += 1
                ' Section text height is Maintextheight*EscalaSeccion/EscalaGeneral*factor, for
                ' example 2.5*50/100*1 = 1.25.
                DxfEntities.AppendText(DXF.MtextROT_MidCenter(DXFid, textlayer, XT, YT, Maintextheight * EscalaSeccion / EscalaGeneral * Settings.FactorEscalaSeccionCOLUD.Value, MtextWidth, ConventionType, TextStyle, Rot))
                DXFid += 1
            Else
                DxfEntities.AppendText(DXF.MtextROT_MidCenter(DXFid, textlayer, XT, YT, Maintextheight, MtextWidth, ConventionType, TextStyle, Rot))
                DXFid += 1
            End If
            ' The enclosing circle needs both the setting and the Circulo flag; it is centred on
            ' the text point and goes on the secondary text layer.
            If Settings.EncerrarTextoConvenciones.Checked And Circulo Then
                DxfEntities.AppendText(DXF.Circle(DXFid, Sdrytextlayer, XT, YT, Settings.RadioEncierraTextoUD.Value * EscalaCirculo))
                DXFid += 1
            End If
        End If

    End Sub

End Module
