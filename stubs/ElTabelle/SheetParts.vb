' Stand-in for the grid library GrapeCity.Win.ElTabelle: the small types a MultiRowSheet hands out or takes.
Namespace GrapeCity.Win.ElTabelle

    Public Enum DirectionMode
        None
    End Enum

    Public Enum SelectionType
        Row
    End Enum

    Public Enum VScrollUnit
        Row
    End Enum

    ' A cell position: MRow is the record, Row the line inside the record and Column the cell on that line.
    Public Class MPosition
        Public ReadOnly Property MRow As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Row As Integer

        Public Sub New(ByVal mrow As Integer, ByVal column As Integer, ByVal row As Integer)
            Me.MRow = mrow
            Me.Column = column
            Me.Row = row
        End Sub

        Friend Function SameAs(ByVal other As MPosition) As Boolean
            Return other IsNot Nothing AndAlso other.MRow = MRow AndAlso other.Column = Column AndAlso other.Row = Row
        End Function
    End Class

    Public Class MClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Position As MPosition

        Public Sub New(ByVal position As MPosition)
            Me.Position = position
        End Sub
    End Class

    Public Class MCellNotifyEventArgs
        Inherits MClickEventArgs

        Public Sub New(ByVal position As MPosition)
            MyBase.New(position)
        End Sub
    End Class

    ' Style 0 draws no border; any other style draws a 2-pixel line.
    Public Class BorderLine
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Style As Integer

        Public Sub New(ByVal color As Color, ByVal style As Integer)
            Me.Color = color
            Me.Style = style
        End Sub
    End Class

    Public Class Cell
        Private ReadOnly mOwner As Control
        Private mValue As Object
        Private mEditor As Editors.ButtonEditor

        Friend Sub New(ByVal owner As Control)
            mOwner = owner
        End Sub

        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(ByVal v As Object)
                mValue = v
                mOwner.Invalidate()
            End Set
        End Property

        Public Property Editor As Editors.ButtonEditor
            Get
                Return mEditor
            End Get
            Set(ByVal v As Editors.ButtonEditor)
                mEditor = v
                mOwner.Invalidate()
            End Set
        End Property
    End Class

    Public Class HeaderCell
        Private ReadOnly mOwner As Control
        Private mCaption As String
        Friend ReadOnly Template As TemplateCell

        Friend Sub New(ByVal owner As Control, ByVal template As TemplateCell)
            mOwner = owner
            Me.Template = template
            mCaption = template.Caption
        End Sub

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal v As String)
                mCaption = v
                mOwner.Invalidate()
            End Set
        End Property
    End Class

    ' The header rows above the records: one header cell over each cell of the record, at the same column and row.
    Public Class ColumnHeaderArea
        Friend ReadOnly Cells As New List(Of HeaderCell)

        Public Property AllowResize As DirectionMode

        Default Public ReadOnly Property Item(ByVal column As Integer, ByVal row As Integer) As HeaderCell
            Get
                Return Cells.Find(Function(h) h.Template.Column = column AndAlso h.Template.Row = row)
            End Get
        End Property
    End Class

    ' The sheet draws no row headers; the form asks for none.
    Public Class RowHeaderArea
        Public Property AllowResize As DirectionMode
        Public Property MaxMHeaders As Integer
    End Class

    ' The sheet draws no row footers; the form asks for none.
    Public Class RowFooterArea
        Public Property MaxMFooters As Integer
    End Class

End Namespace
