Imports devDept.Eyeshot.Fem

''' <summary>Resultados numéricos del análisis de la viga: desplazamientos de nudos y fuerzas en los extremos de los elementos.</summary>
Public Class NumericResultsForm

    Private ReadOnly Malla As FemMesh

    Public Sub New(fm As FemMesh)
        InitializeComponent()
        Malla = fm
    End Sub

    Private Sub NumericResultsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ResultadosDG.Rows.Clear()
        ' Nodes that are not NodeBeam are skipped, but the label keeps the mesh index, so
        ' numbering matches the mesh.
        For i = 0 To Malla.Vertices.Length - 1
            Dim Nudo As NodeBeam = TryCast(Malla.Vertices(i), NodeBeam)
            If Nudo Is Nothing Then Continue For
            ' The Y displacement is scaled by 1000 and rounded to 3 decimals, and the Z rotation
            ' is rounded to 6. Force columns stay blank.
            ResultadosDG.Rows.Add("Nudo " & i, Math.Round(Nudo.X, 3), Math.Round(Nudo.Displacement.Y * 1000, 3), Math.Round(Nudo.Rotation.Z, 6), "", "")
        Next
        For i = 0 To Malla.Elements.Length - 1
            Dim Elemento As Beam2D = TryCast(Malla.Elements(i), Beam2D)
            If Elemento Is Nothing Then Continue For
            ' k = 0 is end i and k = 1 is end j. Each row takes the X of that end's node, with
            ' shear and moment divided by 10000.
            For k = 0 To 1
                ResultadosDG.Rows.Add("Elemento " & i & If(k = 0, " (i)", " (j)"), Math.Round(Malla.Vertices(Elemento.Nodes(k)).X, 3), "", "",
                                      Math.Round(Elemento.ShearForce(k) / 10000, 3), Math.Round(Elemento.BendingMoment(k) / 10000, 3))
            Next
        Next
    End Sub

End Class
