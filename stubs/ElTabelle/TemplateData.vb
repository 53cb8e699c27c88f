' Stand-in for the grid library GrapeCity.Win.ElTabelle: the layout of a MultiRowSheet, read from a template file.
Imports System.IO
Imports System.Text

Namespace GrapeCity.Win.ElTabelle

    ' Template text (UTF-8): one line per cell of a record, "row,column,key,width,align,caption".
    ' row is the line inside the record (0 or 1), width is in pixels, align is L, C or R, and caption
    ' is the default heading of the column header above the cell. A header row may instead have
    ' header cells of its own widths, one line each: "H,row,column,width,caption". Blank lines and
    ' lines starting with # are skipped.
    Public Class TemplateData
        Friend ReadOnly Cells As New List(Of TemplateCell)
        Friend ReadOnly Headers As New List(Of TemplateCell)

        Public Sub New(ByVal stream As Stream)
            ' The stream belongs to the caller, so the reader is not disposed.
            Dim reader As New StreamReader(stream, Encoding.UTF8)
            Dim line As String = reader.ReadLine()
            Do While line IsNot Nothing
                If line.StartsWith("H,") Then
                    Dim f() As String = line.Split(New Char() {","c}, 5)
                    Headers.Add(New TemplateCell With {
                        .Row = CInt(f(1)), .Column = CInt(f(2)), .Key = "", .Width = CInt(f(3)), .Caption = f(4)})
                ElseIf line.Trim() <> "" AndAlso Not line.StartsWith("#") Then
                    Dim f() As String = line.Split(New Char() {","c}, 6)
                    Cells.Add(New TemplateCell With {
                        .Row = CInt(f(0)), .Column = CInt(f(1)), .Key = f(2).Trim(), .Width = CInt(f(3)),
                        .Align = AlignOf(f(4).Trim()), .Caption = f(5)})
                End If
                line = reader.ReadLine()
            Loop

            Place(Cells)
            Headers.AddRange(Cells.Where(Function(c) Not Headers.Exists(Function(h) h.Row = c.Row)).ToList())
            Place(Headers)
        End Sub

        Private Shared Sub Place(ByVal list As List(Of TemplateCell))
            list.Sort(Function(a, b) If(a.Row <> b.Row, a.Row - b.Row, a.Column - b.Column))
            Dim left As Integer = 0
            For i As Integer = 0 To list.Count - 1
                If i > 0 AndAlso list(i).Row <> list(i - 1).Row Then left = 0
                list(i).Left = left
                left += list(i).Width
            Next
        End Sub

        Friend Function CellAt(ByVal column As Integer, ByVal row As Integer) As TemplateCell
            Return Cells.Find(Function(c) c.Column = column AndAlso c.Row = row)
        End Function

        Private Shared Function AlignOf(ByVal code As String) As HorizontalAlignment
            Select Case code
                Case "C" : Return HorizontalAlignment.Center
                Case "R" : Return HorizontalAlignment.Right
                Case Else : Return HorizontalAlignment.Left
            End Select
        End Function
    End Class

    Friend Class TemplateCell
        Public Row As Integer
        Public Column As Integer
        Public Key As String
        Public Width As Integer
        Public Align As HorizontalAlignment
        Public Caption As String
        ' Offset from the left edge of the record, summed from the cells before it on its row.
        Public Left As Integer
    End Class

End Namespace
