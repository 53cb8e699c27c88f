' Stand-in for the grid library GrapeCity.Win.ElTabelle: the editor that makes a sheet cell a button.
Namespace GrapeCity.Win.ElTabelle.Editors

    ' A cell with this editor is drawn as a button showing Text; one editor may serve many cells.
    Public Class ButtonEditor
        Public Property Text As String = ""
    End Class

End Namespace
