' Runs a text command console inside a rich text box. On each Enter press it reads the last typed
' line, lowercases it, and either prints help, triggers a main-form ribbon or menu action, calls a
' design routine, or writes a beam report. The field lastline2 carries state between presses, so
' viewing and editing a design variable takes three separate Enter presses: "sysvar", then an
' index, then a value. The KeyDown handler is attached when the form is first shown, so commands
' only work after that point.
Imports System.IO

Public Class ConsolaForm
#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Holds the console state between Enter presses. It is "sysVar" while waiting for a variable
    ''' index, "setvalue;&lt;index&gt;" while waiting for that variable's new value, and empty or
    ''' Nothing otherwise.
    ''' </summary>
    Public lastline2 As String
#Enable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Handles Shown rather than Load. It copies the main form's console text, prints the greeting
    ''' and only then attaches the Enter handler, so the handler is added once per form instance.
    ''' </summary>
    Private Sub ConsolaForm_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
        Consola.AppendText(FormularioPpal.Consola.Text & vbNewLine)
        Consola.AppendText(vbNewLine & "Bienvenido a la consola de comandos de alvenex. Escriba 'ayuda' y presione ENTER." & vbNewLine)
        AddHandler Consola.KeyDown, AddressOf Me.RTB_KeyDown
    End Sub
    Sub RTB_KeyDown(sender As Object, e As KeyEventArgs)

        If e.KeyCode = 13 Then
            ' Sender is late-bound to the console box. The command is taken from its final line,
            ' so commands must be typed on the last line.
            Dim lastline As String = sender.Lines(sender.Lines.Length - 1)
            lastline = LCase(lastline)
            ' Help exits before the pending-state checks, so typing help during a variable edit
            ' keeps that edit pending.
            If lastline = "help" Or lastline = "ayuda" Then
                sender.AppendText(vbNewLine & "Bienvenido a la sender de comandos de alvenex" & vbNewLine)
                sender.AppendText(vbNewLine & "Escriba los comandos en la última linea disponible y presione ENTER" & vbNewLine)
                sender.AppendText("dc verifica índices D/C de la columna actual" & vbNewLine)
                sender.AppendText("df diseña a flexo-compresión la columna actual" & vbNewLine)
                sender.AppendText("d-all diseña a flexo-compresión todas las columnas" & vbNewLine)
                sender.AppendText("dv diseña a cortante la columna actual" & vbNewLine)
                sender.AppendText("est distribuye rápidamente los estribos" & vbNewLine)
                sender.AppendText("sysvar variables internas de diseño " & vbNewLine & vbNewLine)
                Exit Sub
            End If
            Try
                ' This is the third step of a variable edit. For example, with lastline2 =
                ' "setvalue;3" and typed "0.85", Split gives {"setvalue","3"}, so SysVar("3") is
                ' set to "0.85" and the state clears.
                If InStr(lastline2, "setvalue") > 0 Then
                    Dim str1 As Object = Split(lastline2, ";")
                    If lastline = "cnl" Then
                        sender.AppendText(vbNewLine & "Cancelado" & vbNewLine)
                        lastline2 = ""
                        Exit Sub
                    End If
                    SysVar(str1(1)) = lastline
                    sender.AppendText(vbNewLine & "Valor asignado " & vbNewLine)
                    lastline2 = ""
                    Exit Sub
                End If

            Catch
                ' Any failure in the assignment clears the pending edit and execution continues to
                ' the sections below.
                lastline2 = ""
                sender.AppendText("Error al asignar valor " & vbNewLine)
            End Try

            Try
                ' This is the second step of a variable edit. The typed text is matched against
                ' each index from 0 to UBound(SysVar).
                If lastline2 = "sysVar" Then
                    For i = 0 To UBound(SysVar)
                        ' This compares an Integer with the typed String by implicit conversion.
                        ' Non-numeric input throws, and the Catch below resets the state. A number
                        ' out of range matches nothing and leaves lastline2 as "sysVar".
                        If i = lastline Then
                            sender.AppendText(vbNewLine & DescriptionSys(i) & vbNewLine)
                            sender.AppendText("Valor: " & SysVar(i) & vbNewLine)
                            sender.AppendText("Digite nuevo valor (digite cnl para cancelar)" + vbNewLine)
                            ' The chosen index is stored after a ";" so the setvalue branch can
                            ' recover it with Split.
                            lastline2 = "setvalue" & ";" & i

                            Exit Sub
                        End If

                    Next
                End If
            Catch
                ' After a failed match the typed line still falls through to the command dispatch
                ' below. There it usually lands in the unrecognised-command branch.
                lastline2 = ""
            End Try
            If lastline = "r" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "e" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "d" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "df" Then
                FormularioPpal.RibbonDisenoColumna.PerformClick()
            ElseIf lastline = "dc" Then
                FormularioPpal.RibbonDCcolumn.PerformClick()
            ElseIf lastline = "dv" Then
                FormularioPpal.RibbonDisCortanteCol.PerformClick()
            ElseIf lastline = "est" Then
                FormularioPpal.BordeCentroBordeColToolStripMenuItem.PerformClick()
            ElseIf lastline = "pm" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "s" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "n" Then
                sender.AppendText(vbNewLine)
            ElseIf lastline = "alvenex" Then
                System.Diagnostics.Process.Start("www.structure-tools.example")
            ElseIf lastline = "sysvar" Then
                ' This is the first step of a variable edit: it lists every description, then
                ' waits for an index.
                For i = 0 To UBound(DescriptionSys)
                    sender.AppendText(vbNewLine & DescriptionSys(i) & vbNewLine)
                Next
                lastline2 = "sysVar"
                sender.AppendText(vbNewLine + "Digite una variable del 0 al " & UBound(SysVar) & vbNewLine)
            ElseIf lastline = "test" Then
                FormularioPpal.PerformMouseClick("LClick")
            ElseIf lastline = "upload" Then
                Dim Locationx As String = InputBox(Prompt:="Location")
            ElseIf lastline = "fileid" Then
                ' The current file ID is offered as the default. An empty reply, which is also
                ' what Cancel returns, leaves LocalFileID unchanged.
                Dim strx As String = InputBox(Prompt:="Ingrese File ID", DefaultResponse:=LocalFileID)
                If strx <> "" Then
                    LocalFileID = strx
                End If
            ElseIf lastline = "joinbeams" Then
                joinBeams()
            ElseIf lastline = "update" Then
                Dim updaterProcess As New Process()
                ' The order here matters: the main form's web view is disposed and the updater
                ' executable started before Accesovb is closed.
                FormularioPpal.WebView21.Dispose()
                updaterProcess.StartInfo.FileName = Application.StartupPath & "\CheckForUp.exe"
                updaterProcess.Start()
                Accesovb.Close()
            ElseIf lastline = "autosave" Then
                ' AutoSave1 is true only for the duration of this one SAVE_Click call, so the save
                ' routine can tell it came from this command.
                Accesovb.AutoSave1 = True
                FormularioPpal.SAVE_Click(Nothing, EventArgs.Empty)
                Accesovb.AutoSave1 = False
            ElseIf lastline = "beamfloat" Then

            ElseIf lastline = "beamsplice" Then
                Try
                    Dim ClaseTrx As String = InputBox(Prompt:="Traslapo Centro Luz(0), Derecha(1) o Izquierda(2)", Title:="alvenex cL", DefaultResponse:=1)
                    Dim tTrx As String = InputBox(Prompt:="A tracción(3), A compresión(4)", Title:="alvenex cL", DefaultResponse:=3)
                    ' CDbl fails on an empty reply, such as Cancel, which ends the whole command
                    ' through the empty Catch.
                    Dim CLTrx As Double = CDbl(InputBox(Prompt:="Factor clase de traslapo", Title:="alvenex cL", DefaultResponse:=1.3))
                    Dim BTrx As Double = CDbl(InputBox(Prompt:="Factor barra alta", Title:="alvenex cL", DefaultResponse:=1))
                    ' The prompt's numeric codes 1, 2 and 0 become "Derecha", "Izquierda" and
                    ' "Centro". Any other value is passed on as typed. Non-numeric text throws and
                    ' is silently caught, so nothing is changed.
                    If ClaseTrx = 1 Then
                        ClaseTrx = "Derecha"
                    ElseIf ClaseTrx = 2 Then
                        ClaseTrx = "Izquierda"
                    ElseIf ClaseTrx = 0 Then
                        ClaseTrx = "Centro"
                    End If
                    BeamAutoReinf.FixBeamsSplice(ClaseTrx, tTrx, CLTrx, BTrx)
                    FormularioPpal.DisenoVigaPanel.Refresh()
                Catch ex As Exception

                End Try
            ElseIf lastline = "zap" Then
                Try
                    Dim Lx As String = InputBox(Prompt:="Lx", DefaultResponse:=2)
                    Dim Ly As String = InputBox(Prompt:="Ly", DefaultResponse:=2)
                    Dim ex As String = InputBox(Prompt:="ex", DefaultResponse:=0.2)
                    Dim ey As String = InputBox(Prompt:="ey", DefaultResponse:=0.3)
                    Dim Pr As String = InputBox(Prompt:="P", DefaultResponse:=10)
                    ' The five prompted strings go to FootingPressure with a final 0, and the beep
                    ' signals that the call finished without an exception.
                    Dim Dummy = CimModule.FootingPressure(Lx, Ly, ex, ey, Pr, 0)
                    Beep()
                Catch ex As Exception

                End Try
            ElseIf InStr(lastline, "tab_") > 0 Then
                ' For example, "tab_3" splits into {"tab","3"} and selects main tab 3. Non-numeric
                ' suffixes and values above 5 are ignored.
                Dim str1 = Split(lastline, "_")
                If IsNumeric(str1(1)) AndAlso str1(1) <= 5 Then FormularioPpal.MainTab.SelectedIndex = str1(1)
            ElseIf lastline = "d-all" Then
                ' The design run over all columns only starts if the user answers Yes.
                Dim reply As MsgBoxResult = MsgBox("Diseñar todas las columnas a flexo-compresión?", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    DesignAllColumns()
                End If
            ElseIf lastline = "removefloors" Then
                BorrarNivelesCol()
            ElseIf lastline = "reporteml" Then
                ' These three tab-separated report files are opened fresh, which overwrites any
                ' previous contents. They are closed only after every floor and beam has been
                ' written.
                Dim mSW_r As StreamWriter = New StreamWriter(Application.StartupPath & "\TEMPEXA\ML_GEOM.TXT")
                Dim mSW_reinf As StreamWriter = New StreamWriter(Application.StartupPath & "\TEMPEXA\ML_REINF.TXT")
                Dim mSW_trans As StreamWriter = New StreamWriter(Application.StartupPath & "\TEMPEXA\ML_TRANS.TXT")
                Dim MemberLine As String = Nothing
                ' Every floor is selected in turn, then every beam on that floor. The grids are
                ' read after each selection.
                For l1 = 0 To FormularioPpal.RibbonPisoViga.DropDownItems.Count - 1
                    FormularioPpal.RibbonPisoViga.SelectedIndex = l1
                    For l2 = 0 To FormularioPpal.RibbonVigaActual.DropDownItems.Count - 1
                        FormularioPpal.RibbonVigaActual.SelectedIndex = l2
                        ' Spans sit in the odd columns of the geometry grid, with neighbouring
                        ' values in the even columns on either side. For example, ColumnCount 7
                        ' gives 3 spans at columns 1, 3 and 5, and the span at 3 reads row 0 cells
                        ' 2 and 4.
                        For l3 As Integer = 1 To FormularioPpal.BeamGeomDG.ColumnCount - 1 Step 2
                            ' The member ID passed last is the floor text joined directly to the
                            ' beam text.
                            MemberLine = ReporteML((FormularioPpal.BeamGeomDG.ColumnCount - 1) / 2, l3, FormularioPpal.BeamGeomDG.Rows(0).Cells(l3 - 1).Value, FormularioPpal.BeamGeomDG.Rows(0).Cells(l3 + 1).Value, FormularioPpal.BeamGeomDG.Rows(1).Cells(l3).Value, FormularioPpal.BeamGeomDG.Rows(2).Cells(l3).Value, FormularioPpal.BeamGeomDG.Rows(0).Cells(l3).Value, FormularioPpal.BeamGeomDG.Rows(5).Cells(l3).Value, FormularioPpal.RibbonPisoViga.TextBoxText + FormularioPpal.RibbonVigaActual.TextBoxText)
                            mSW_r.WriteLine(MemberLine)
                        Next


                        MemberLine = Nothing
                        For l4 As Integer = 0 To FormularioPpal.RefuerzoColocadoDG.RowCount - 1
                            For c As Integer = 0 To FormularioPpal.RefuerzoColocadoDG.ColumnCount - 1
                                ' Each reinforcement row becomes one line of tab-separated cells.
                                ' The last cell is followed by a tab and the floor-plus-beam ID.
                                If c = FormularioPpal.RefuerzoColocadoDG.ColumnCount - 1 Then
                                    MemberLine = MemberLine & FormularioPpal.RefuerzoColocadoDG.Rows(l4).Cells(c).Value & vbTab & FormularioPpal.RibbonPisoViga.TextBoxText & FormularioPpal.RibbonVigaActual.TextBoxText
                                Else
                                    MemberLine = MemberLine & FormularioPpal.RefuerzoColocadoDG.Rows(l4).Cells(c).Value & vbTab
                                End If
                            Next
                            mSW_reinf.WriteLine(MemberLine)
                            ' The line is reset after each row because MemberLine is built by
                            ' appending.
                            MemberLine = Nothing
                        Next

                        MemberLine = Nothing
                        For l5 As Integer = 0 To FormularioPpal.EstribosVigasDG.RowCount - 1
                            For c As Integer = 0 To FormularioPpal.EstribosVigasDG.ColumnCount - 1
                                ' Stirrup rows are written the same way as reinforcement rows,
                                ' ending with the floor-plus-beam ID.
                                If c = FormularioPpal.EstribosVigasDG.ColumnCount - 1 Then
                                    MemberLine = MemberLine & FormularioPpal.EstribosVigasDG.Rows(l5).Cells(c).Value & vbTab & FormularioPpal.RibbonPisoViga.TextBoxText & FormularioPpal.RibbonVigaActual.TextBoxText
                                Else
                                    MemberLine = MemberLine & FormularioPpal.EstribosVigasDG.Rows(l5).Cells(c).Value & vbTab
                                End If
                            Next
                            mSW_trans.WriteLine(MemberLine)
                            MemberLine = Nothing
                        Next
                    Next

                Next
                mSW_r.Close()
                mSW_reinf.Close()
                mSW_trans.Close()

            Else
                ' This branch is also reached by a non-numeric index entered during a variable
                ' edit.
                sender.AppendText(" _Comando no reconocido. Escriba 'ayuda' y presione ENTER para más información " + vbNewLine)
            End If
        End If
    End Sub
    Private Sub RichTextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles Consola.LinkClicked
        ' Clicked link text in the console is handed straight to the shell to open.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub
End Class
