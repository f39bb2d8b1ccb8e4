' Draws the bending-moment diagram of the current beam on a panel each time it repaints. The paint
' handler first refreshes shared beam data (length, the envelope array and the top and bottom
' moment arrays). It scales positions to pixels across the panel width and moments to pixels
' around the panel's mid-height. It then draws the envelope, the current moments, any uncovered
' envelope area, the support outlines from the geometry grid, the beam axis and two peak-value
' labels.
Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports Newtonsoft
Imports System.Media

Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Security.AccessControl

Partial Public Class FormularioPpal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 0 holds alternating width and length values in display units; each even column becomes a
    ''' full-height support rectangle.
    ''' </summary>
    Friend WithEvents BeamGeomDG As System.Windows.Forms.DataGridView
    Friend WithEvents RefuerzoColocadoDG As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' An empty text means no beam is selected, and painting stops.
    ''' </summary>
    Friend WithEvents RibbonVigaActual As System.Windows.Forms.RibbonComboBox


    ''' <summary>
    ''' Handles MomentosVigaPanel.Paint and draws all layers in a fixed order. Later fills land on
    ''' top of earlier ones, so the red uncovered region is painted over the green current-moment
    ''' fill.
    ''' </summary>
    Public Sub MomentosVigaPanel_Paint(sender As Object, e As PaintEventArgs) Handles MomentosVigaPanel.Paint


        ' Skips drawing while the lateral panel is animating, so the diagram is not redrawn on
        ' every animation frame.
        If LateralPanelAnimation Then
            Exit Sub
        End If

        If RibbonVigaActual.TextBoxText = "" Then
            Exit Sub
        End If

        If BeamGeomDG.RowCount = 0 Then
            Exit Sub
        End If

        Dim temp1 As New Pen(Brushes.Black, 2)
        Dim HatchBrush As New SolidBrush(Color.FromArgb(128, 0, 170, 20))
        Dim Font As New Font("Microsoft Sans Serif", 7)
        Dim penGreen As New Pen(Color.Green, 2)
        Dim PenRed As New Pen(Color.Red, 2)
        Try
            Dim BeamWidth As Double
            Dim BeamCountR As Integer = 0
            Dim MMTop() As Point
            Dim MMBot() As Point
            Dim Count As Integer = 1
            Dim MaxRedMoment As Double
            Dim MaxGreenMoment As Double
            Dim MaxBottomMoment As Double
            Dim Mu_EN_Zoom As Double

            If RibbonVigaActual.TextBoxText = "" Then
                Exit Sub
            End If

            If BeamGeomDG.RowCount = 0 Then
                Exit Sub
            End If

            If SettingStirrup Then
                Exit Sub
            End If

            ' These calls refresh BeamLenght, BeamDesignENV, BeamMuTop and BeamMuBottom before
            ' they are read below.
            Call GetBeamLenght()
            Call GetBeamMn()

            ' Horizontal pixels per length unit. The beam spans 90% of the panel width, starting
            ' at the fixed left margin of 70 px used throughout.
            Mu_EN_Zoom = (sender.Width / BeamLenght) * 0.9

            'BEAM GEOMETRY -------------------------------------------------------------------------------------------------------------

            BeamWidth = 0
            BeamCountR = 0

            ' Column 1 is the position and column 2 the moment. The top loop runs first, so
            ' MaxGreenMoment ends as the rounded largest positive top moment.
            For i = 0 To UBound(BeamMuTop)
                If BeamMuTop(i, 2) > MaxRedMoment Then
                    MaxRedMoment = BeamMuTop(i, 2)
                    MaxGreenMoment = Math.Round(BeamMuTop(i, 2), 1)
                End If
            Next

            ' MaxRedMoment carries over from the top loop, so it becomes the largest moment on
            ' either face.
            For i = 0 To UBound(BeamMuBottom)
                If BeamMuBottom(i, 2) > MaxRedMoment Then
                    MaxRedMoment = BeamMuBottom(i, 2)
                End If
                If BeamMuBottom(i, 2) > MaxBottomMoment Then
                    MaxBottomMoment = Math.Round(BeamMuBottom(i, 2), 1)
                End If
            Next


            ' Turns the peak moment into moment units per pixel, so the peak reaches 80% of half
            ' the height. For example, a peak of 200 on a 300 px panel gives 200/150/0.8 ≈ 1.667,
            ' and 200/1.667 = 120 px.
            MaxRedMoment = MaxRedMoment / (sender.Height / 2) / 0.8

            ReDim MMTop(0)
            ReDim MMBot(0)
            Count = 1

            ' An envelope with a single row (upper bound 0) is not drawn.
            If UBound(BeamDesignENV) = 0 Then
            Else
                For i = 0 To UBound(BeamDesignENV)
                    ReDim Preserve MMTop(Count)
                    ReDim Preserve MMBot(Count)
                    MMTop(Count).X = BeamDesignENV(i, 0) * Mu_EN_Zoom + 70
                    ' Top values are plotted as absolute values above mid-height; the expression
                    ' reduces to Height/2 − |M|/scale.
                    MMTop(Count).Y = (sender.Height) - (Math.Abs(BeamDesignENV(i, 1)) / MaxRedMoment + (sender.Height / 2))

                    MMBot(Count).X = BeamDesignENV(i, 0) * Mu_EN_Zoom + 70
                    MMBot(Count).Y = Math.Abs(BeamDesignENV(i, 2)) / MaxRedMoment + (sender.Height / 2)
                    Count = Count + 1
                Next

                ' Index 0 and index Count pin both ends to the axis, and Count+1 repeats index 0,
                ' so the polygon closes along the axis.
                ReDim Preserve MMTop(Count + 1)
                MMTop(0).X = MMTop(1).X
                MMTop(0).Y = sender.Height / 2
                MMTop(Count).X = MMTop(Count - 1).X
                MMTop(Count).Y = sender.Height / 2
                MMTop(Count + 1) = MMTop(0)

                ReDim Preserve MMBot(Count + 1)
                MMBot(0).X = MMBot(1).X
                MMBot(0).Y = sender.Height / 2
                MMBot(Count).X = MMBot(Count - 1).X
                MMBot(Count).Y = sender.Height / 2
                MMBot(Count + 1) = MMBot(0)


                ' With filling on, the envelope is solid blue with a black outline; otherwise only
                ' a red outline is drawn.
                If My.Forms.Settings.FillDiagrams.Checked = True Then
                    e.Graphics.FillPolygon(Brushes.Blue, MMTop)
                    e.Graphics.FillPolygon(Brushes.Blue, MMBot)

                    e.Graphics.DrawPolygon(Pens.Black, MMTop)
                    e.Graphics.DrawPolygon(Pens.Black, MMBot)
                Else
                    e.Graphics.DrawPolygon(PenRed, MMTop)
                    e.Graphics.DrawPolygon(PenRed, MMBot)
                End If


            End If
            'CURRENT MOMENTS ---------------------------------------------------------------------------------------------------------

            Dim MuTop(0) As Point
            Dim MuBot(0) As Point

            Count = 1

            ' Only positive moments become vertices, so zero and negative entries drop out of the
            ' green shape.
            For i = 0 To UBound(BeamMuTop)
                If BeamMuTop(i, 2) > 0 Then

                    ReDim Preserve MuTop(Count)
                    MuTop(Count).X = BeamMuTop(i, 1) * Mu_EN_Zoom + 70
                    MuTop(Count).Y = (sender.Height) - (BeamMuTop(i, 2) / MaxRedMoment + (sender.Height / 2))

                    Count = Count + 1
                End If
            Next

            ReDim Preserve MuTop(Count + 1)
            MuTop(0).X = MuTop(1).X
            MuTop(0).Y = sender.Height / 2
            MuTop(Count).X = MuTop(Count - 1).X
            MuTop(Count).Y = sender.Height / 2
            MuTop(Count + 1) = MuTop(0)

            Count = 1
            For i = 0 To UBound(BeamMuBottom)
                If BeamMuBottom(i, 2) > 0 Then
                    ReDim Preserve MuBot(Count)
                    MuBot(Count).X = BeamMuBottom(i, 1) * Mu_EN_Zoom + 70
                    MuBot(Count).Y = BeamMuBottom(i, 2) / MaxRedMoment + (sender.Height / 2)

                    Count = Count + 1
                End If
            Next
            ReDim Preserve MuBot(Count + 1)
            MuBot(0).X = MuBot(1).X
            MuBot(0).Y = sender.Height / 2
            MuBot(Count).X = MuBot(Count - 1).X
            MuBot(Count).Y = sender.Height / 2
            MuBot(Count + 1) = MuBot(0)

            ' The outline is drawn before the semi-transparent green fill, so the fill also tints
            ' the black outline.
            If My.Forms.Settings.FillDiagrams.Checked = True Then
                e.Graphics.DrawPolygon(Pens.Black, MuTop)
                e.Graphics.DrawPolygon(Pens.Black, MuBot)

                e.Graphics.FillPolygon(HatchBrush, MuTop)
                e.Graphics.FillPolygon(HatchBrush, MuBot)

            Else
                e.Graphics.DrawPolygon(penGreen, MuTop)
                e.Graphics.DrawPolygon(penGreen, MuBot)
            End If


            If UBound(BeamDesignENV) = 0 Then
            Else

                ' Without placed reinforcement rows, the red region is skipped and drawing jumps
                ' straight to the supports.
                If RefuerzoColocadoDG.RowCount = 0 Then
                    GoTo DibujarBarras
                End If

                If My.Forms.Settings.FillDiagrams.Checked = True Then

                    Dim grTop As New System.Drawing.Drawing2D.GraphicsPath

                    Dim myRegionTop As Region
                    ' The envelope polygon minus the current-moment polygon leaves only the
                    ' envelope area that the green shape does not cover, which is painted red.
                    grTop.AddPolygon(MMTop)
                    myRegionTop = New Region(grTop)
                    Using newPathTop As New System.Drawing.Drawing2D.GraphicsPath
                        newPathTop.AddPolygon(MuTop)
                        myRegionTop.Exclude(newPathTop)
                    End Using
                    e.Graphics.FillRegion(Brushes.Red, myRegionTop)
                    myRegionTop.Dispose()
                    grTop.Dispose()

                    'region bot
                    Dim grBot As New System.Drawing.Drawing2D.GraphicsPath
                    Dim myRegionBot As Region

                    grBot.AddPolygon(MMBot)
                    myRegionBot = New Region(grBot)
                    Using newPathBot As New System.Drawing.Drawing2D.GraphicsPath
                        newPathBot.AddPolygon(MuBot)
                        myRegionBot.Exclude(newPathBot)
                    End Using
                    e.Graphics.FillRegion(Brushes.Red, myRegionBot)
                    myRegionBot.Dispose()
                    grBot.Dispose()

                End If

            End If

DibujarBarras:

            'Draw REBARS
            For i = 0 To (BeamGeomDG.ColumnCount - 1) Step 2

                Dim NoMomentos As Rectangle

                If i = 0 Then
                    NoMomentos.X = 70
                Else
                    ' For each later support, X is the sum of all earlier widths and lengths,
                    ' converted to length units by IDUnitsConv(0). For example, with cells 0.3, 5,
                    ' 0.3 and a factor of 1, the second support starts at 5.3 × zoom + 70.
                    NoMomentos.X = BeamWidth * Mu_EN_Zoom + 70
                End If

                NoMomentos.Y = -10
                NoMomentos.Height = sender.Height + 10
                NoMomentos.Width = BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) * Mu_EN_Zoom

                e.Graphics.DrawRectangle(Pens.Black, NoMomentos)
                If i = (BeamGeomDG.ColumnCount - 1) Then
                Else
                    ' Adds this support and the following span; the last column has no following
                    ' span, so it is not accumulated.
                    BeamWidth = BeamGeomDG.Rows(0).Cells(i).Value / IDUnitsConv(0) + BeamGeomDG.Rows(0).Cells(i + 1).Value / IDUnitsConv(0) + BeamWidth
                End If

                ' A zero-width support would give an invisible rectangle, so a vertical line marks
                ' its position instead.
                If BeamGeomDG.Rows(0).Cells(i).Value = 0 Then
                    e.Graphics.DrawLine(Pens.Black, NoMomentos.X, -10, NoMomentos.X, sender.Height + 10)
                End If

                BeamCountR = BeamCountR + 1
            Next

            ' The beam axis is drawn at mid-height across the scaled beam length.
            e.Graphics.DrawLine(temp1, 70, sender.Height / 2, CSng(70 + (BeamLenght * Mu_EN_Zoom)), sender.Height / 2)

            Dim MuTopY As Single
            Dim MuBotY As Single

            ' Ticks between x = 50 and 70 mark the heights of the largest top and bottom moments.
            MuTopY = sender.Height - (MaxGreenMoment / MaxRedMoment + (sender.Height / 2))
            MuBotY = (MaxBottomMoment / MaxRedMoment) + (sender.Height / 2)

            e.Graphics.DrawLine(Pens.Black, 50, MuTopY, 70, MuTopY)
            e.Graphics.DrawLine(Pens.Black, 50, MuBotY, 70, MuBotY)

            Dim MuSize As Object
            Dim UnitsSize As Object

            ' The label column width is taken from the larger moment's text, or from the unit text
            ' if that is wider, so both labels right-align 8 px left of the axis start.
            If MaxGreenMoment > MaxBottomMoment Then
                MuSize = e.Graphics.MeasureString(Math.Round(-MaxGreenMoment * IDUnitsConv(4), 1), Font1)
            Else
                MuSize = e.Graphics.MeasureString(Math.Round(-MaxBottomMoment * IDUnitsConv(4), 1), Font1)
            End If
            UnitsSize = e.Graphics.MeasureString(IDUnits(4), Font1)

            If MuSize.width < UnitsSize.width Then
                MuSize = UnitsSize
            End If

            ' The top peak is shown negated, below its tick. The bottom label sits two text
            ' heights above its tick, and values are converted with IDUnitsConv(4).
            e.Graphics.DrawString(Math.Round(-MaxGreenMoment * IDUnitsConv(4), 1) & vbCrLf & IDUnits(4), Font1, Brushes.Navy, 70 - MuSize.width - 8, MuTopY + 1)
            e.Graphics.DrawString(Math.Round(MaxBottomMoment * IDUnitsConv(4), 1) & vbCrLf & IDUnits(4), Font1, Brushes.Navy, 70 - MuSize.width - 8, MuBotY - (MuSize.height * 2))

        Catch ex As Exception

        Finally
            ' Any exception inside the Try ends drawing silently through the empty Catch; these
            ' drawing objects are still disposed here.
            temp1.Dispose()
            HatchBrush.Dispose()
            Font.Dispose()
            penGreen.Dispose()
            PenRed.Dispose()
        End Try

    End Sub



End Class
