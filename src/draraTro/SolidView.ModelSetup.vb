' Builds and updates Eyeshot models shown either on this form or on another host control.
' PrepararDibujo clears a model, resets the label and entity name arrays for whichever host owns
' it, and registers named materials. ModifyEnt later recolors blocks by assigning those material
' names. The label routines toggle ModelObject.Labels by position in EyeS_Labels or
' EyeS_Labels_Aux, so those arrays must stay index-aligned with the model's labels. Every routine
' that changes the display finishes with Regen and Invalidate so the change is redrawn.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Slots
Imports devDept.Serialization
Imports devDept.Eyeshot
Imports System.Xml.Serialization
Imports System.Exception
Partial Public Class SolidView
    Inherits Form

#Region " Windows Form Designer generated code "
    Public WithEvents Model1 As devDept.Eyeshot.Model

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim VigasSeleccionadas As New ArrayList
    Dim PisosEyeS(6, 0) As Object ''Columnas() ,NombrePisoActual()
    Public Sub PrepararDibujo(ByVal ModelObject)
        ModelObject.Clear()
        ModelObject.AutoHideLabels = True
        ModelObject.Grid.AutoSize = True
        ' A parent named "SolidView" means the main view, and its arrays are reset. Any other
        ' parent resets the auxiliary pair instead. ReDim without Preserve leaves each array with
        ' a single empty slot.
        If ModelObject.Parent.Name = "SolidView" Then
            ReDim EyeS_Labels(0)
            ReDim EyeS_Ent(0)
        Else
            ReDim EyeS_Labels_Aux(0)
            ReDim EyeS_Ent_Aux(0)
        End If
        Dim Index As Long = 0

        ' The base "Concrete" material follows the transparency menu option at the moment of
        ' setup. Toggling that option later has no effect until this routine runs again.
        If ElementosTransparentesToolStripMenuItem.Checked = True Then
            ModelObject.Materials.Add(New Material("Concrete", Color.Transparent))
        Else
            ModelObject.Materials.Add(New Material("Concrete", Color.LightGray)) 'verde claro es, 168, 212, 105 - -> a8d469
        End If
        ModelObject.Materials.Add(New Material("Concrete_Selected", Color.DodgerBlue))
        ModelObject.Materials.Add(New Material("Custom", Color.Chocolate))
        ModelObject.Materials.Add(New Material("SecErr", Color.Red))  ' Nuevo material para el área de la sección acero (componete del muro prefabricado)
        ModelObject.Materials.Add(New Material("ExistenteSeleccionada", Color.OrangeRed))
        ModelObject.Materials.Add(New Material("MuroExistente", Color.Indigo))
    End Sub
    Dim _yAxisUp As Boolean = False
    ''' <summary>
    ''' Only the first entity of each block is recolored. Block names are split on "_", where part 1
    ''' is a type tag and parts 2 and 3 carry identifiers. With Index -1 and a non-empty Entity,
    ''' every block name needs at least four parts.
    ''' </summary>
    Public Sub ModifyEnt(ByVal ModelObject As Object, ByVal Entity As String, ByVal Index As Integer)
        For Each LabelObj As Block In ModelObject.blocks
            ' Here we will highlight selected entity material
            Dim CurEntities As Object = LabelObj.Entities
            Dim vVal() As String = Split(LabelObj.Name, "_", -1)
            If Index = -1 Then
                If Entity = "" Then
                    If vVal(1) = "BeamE" Then
                        CurEntities(0).materialname = "Concrete_Selected"
                    Else
                        CurEntities(0).materialname = "Concrete"
                    End If

                ElseIf vVal(3) = Entity Then
                    CurEntities(0).materialname = "ExistenteSeleccionada"
                Else
                    If vVal(1) = "BeamE" Then
                        CurEntities(0).materialname = "Concrete_Selected"
                    Else
                        CurEntities(0).materialname = "Concrete"
                    End If
                End If
            Else
                ' The ribbon text is read as a comma-separated list of selected names.
                Dim VigasSeleccionadas2() As String = Split(FormularioPpal.RibbonGrupoColActual.TextBoxText, ",", -1)

                ' Names with five or more parts rejoin parts 2 and 3. For example, "P_Col_C1_A_x"
                ' gives vVal(2) = "C1_A".
                If UBound(vVal) > 3 Then vVal(2) = vVal(2) + "_" + vVal(3)

                Dim j2 As Integer
                For j2 = 0 To UBound(VigasSeleccionadas2)
                    If VigasSeleccionadas2(j2) = vVal(2) Then
                        CurEntities(0).materialname = "Concrete_Selected"
                        ' A match in the ribbon list skips the Av_Vertical scan, so list selection
                        ' takes priority.
                        GoTo SiguienteBloque
                    End If
                Next j2

                ' Only Av_Vertical columns with a non-empty row 3 are examined. Row 3 is compared
                ' with the block's name, and a non-empty row 1 selects "MuroExistente". Blocks
                ' with no match keep their previous material.
                For j As Integer = 0 To UBound(Av_Vertical, 2)
                    If Av_Vertical(3, j) <> "" Then
                        ' This check runs on the first named column, so the current column is
                        ' highlighted before any name comparison is made.
                        If FormularioPpal.RibbonColActual.TextBoxText = vVal(2) Then
                            CurEntities(0).materialname = "ExistenteSeleccionada"
                            Exit For
                        End If
                        If vVal(2) = Av_Vertical(3, j) Then
                            If Av_Vertical(1, j) <> "" Then
                                CurEntities(0).materialname = "MuroExistente"
                            Else
                                CurEntities(0).materialname = "Concrete"
                            End If
                            Exit For
                        End If
                    End If
                Next
            End If
SiguienteBloque:
        Next
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub

    Public Sub SetMouseAction(ByVal ModelObject As Object, ByVal Modo As String)
        If Modo = "Nada" Then
            ModelObject.ActionMode = actionType.None
        ElseIf Modo = "Seleccion" Then
            ' The action modes are set by numeric value. Any string other than "Nada" or
            ' "Seleccion" falls through to value 9.
            ModelObject.ActionMode = CType(13, actionType)
        Else
            ModelObject.ActionMode = CType(9, actionType)
        End If
    End Sub

    Public Sub ActualizaElModelo(ByVal ModelObject)
        ModelObject.ZoomFit()
        ModelObject.Invalidate()
    End Sub

    ''' <summary>
    ''' A label is toggled when its stored name at the same index contains "VigaSinCrear". Checker
    ''' must expose a Checked property.
    ''' </summary>
    Public Sub OcultarNombresVigasSinCrear(ByVal ModelObject, ByVal Checker)
        Dim EyeS_LabelsAll() As String
        If ModelObject.Parent.Name = "SolidView" Then
            EyeS_LabelsAll = EyeS_Labels
        Else
            EyeS_LabelsAll = EyeS_Labels_Aux
        End If

        For l As Integer = 0 To UBound(EyeS_LabelsAll)
            If InStr(EyeS_LabelsAll(l), "VigaSinCrear") > 0 Then
                ModelObject.Labels(l).Visible = Checker.Checked
            End If
        Next

        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub

    ''' <summary>
    ''' This works like the routine above but for "VigaExistente" names. Any error is shown in a
    ''' message box, and the model is still redrawn.
    ''' </summary>
    Public Sub OcultarNombresVigasCreadas(ByVal ModelObject, ByVal Checker)
        Try
            Dim EyeS_LabelsAll() As String

            If ModelObject.Parent.Name = "SolidView" Then
                EyeS_LabelsAll = EyeS_Labels
            Else
                EyeS_LabelsAll = EyeS_Labels_Aux
            End If

            For l As Integer = 0 To UBound(EyeS_LabelsAll)
                If InStr(EyeS_LabelsAll(l), "VigaExistente") > 0 Then
                    ModelObject.Labels(l).Visible = Checker.Checked
                End If
            Next

            ModelObject.Entities.Regen()
            ModelObject.Invalidate()
        Catch ex As Exception
            MsgBox(ex.Message)
            ModelObject.Entities.Regen()
            ModelObject.Invalidate()
        End Try

    End Sub

    Public Sub OcultarEtiquetas(ByVal ModelObject As Object, ByVal Visible1 As Boolean)
        For Each Etiqueta As Object In ModelObject.Labels
            ' White labels are left as they are. Every other label follows Visible1.
            If CType(Etiqueta.color, Color) <> Color.White Then Etiqueta.visible = Visible1
        Next
        ModelObject.Entities.Regen()
        ModelObject.Invalidate()
    End Sub

End Class
