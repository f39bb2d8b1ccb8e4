Imports draraTro

''' <summary>Los archivos de recursos: cada ventana que carga imágenes se abre con todas ellas.</summary>
Public Class ResourcesTests
    <Fact>
    Public Sub VentanasConRecursos_SeAbren()
        ' Each window type is built through its parameterless constructor and disposed straight
        ' away, so any exception raised while it loads its resources fails the test.
        For Each Tipo In {GetType(BeamAnalisys), GetType(BeamTools), GetType(CantidadElementos), GetType(ConsolaForm),
                          GetType(EditorDinamicoDatos), GetType(JoinProject), GetType(MultiSelectionBeams), GetType(PlantaVerticales),
                          GetType(PlantaVigas), GetType(RegistroUsuario), GetType(SeccionElementoVertical), GetType(FloatControl)}
            ' Casting to Control lets one Using block dispose every listed type alike.
            Using Ventana = CType(Activator.CreateInstance(Tipo), Windows.Forms.Control)
            End Using
        Next
        Using Ventana As New MODIFY_BARTYPES()
            ' The image list must hold exactly eight images.
            Assert.Equal(8, Ventana.Convenciones.Images.Count)
        End Using
        ' HEADER must load as a Bitmap.
        Assert.IsType(Of Drawing.Bitmap)(draraTro.My.Resources.Resources.HEADER)
    End Sub
End Class
