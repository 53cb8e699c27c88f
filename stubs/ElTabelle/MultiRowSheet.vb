' Stand-in for the grid library GrapeCity.Win.ElTabelle: MultiRowSheet, a grid whose records span two rows of cells.
Imports System.ComponentModel
Imports System.IO

Namespace GrapeCity.Win.ElTabelle

    Public Class MultiRowSheet
        Inherits Control
        Implements ISupportInitialize

        Private Const RowHeight As Integer = 20
        Private Const MRowHeight As Integer = 2 * RowHeight
        ' The header rows have the height of one record; everything is drawn inside a 1-pixel frame.
        Private Const RecordsTop As Integer = 1 + MRowHeight

        Private mData As TemplateData
        Private ReadOnly mRecords As New List(Of Dictionary(Of String, Cell))
        Private ReadOnly mScroll As New VScrollBar()
        Private mTop As Integer
        Private mActive As New MPosition(-1, 0, 0)
        Private mPressed As MPosition
        Private mInitializing As Boolean
        Private mScrollBars As ScrollBars = ScrollBars.Vertical
        Private mAlternate As Boolean
        Private mPattern As Color()
        Private mActiveBorder As BorderLine

        Public Event CellClick As EventHandler(Of MClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of MClickEventArgs)
        Public Event CellNotify As EventHandler(Of MCellNotifyEventArgs)

        Public ReadOnly Property ColumnHeaders As New ColumnHeaderArea()
        Public ReadOnly Property RowHeaders As New RowHeaderArea()
        Public ReadOnly Property RowFooters As New RowFooterArea()
        Public Property AllowUserToAddMRows As Boolean
        Public Property SelectionType As SelectionType
        Public Property VScrollUnit As VScrollUnit
        ' False lets Tab move the focus to the next control; True hands Tab to KeyDown.
        Public Property ProcessTabKey As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            mScroll.Dock = DockStyle.Right
            mScroll.Visible = False
            mScroll.TabStop = False
            AddHandler mScroll.ValueChanged, Sub()
                                                 mTop = mScroll.Value
                                                 Invalidate()
                                             End Sub
            Controls.Add(mScroll)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInitializing = False
            UpdateScrollBar()
            Invalidate()
        End Sub

        ' Setting the layout resets the header captions to the template's.
        Public Property Data As TemplateData
            Get
                Return mData
            End Get
            Set(ByVal value As TemplateData)
                mData = value
                ColumnHeaders.Cells.Clear()
                For Each t As TemplateCell In mData.Headers
                    ColumnHeaders.Cells.Add(New HeaderCell(Me, t))
                Next
                Invalidate()
            End Set
        End Property

        Public Sub LoadTemplate(ByVal path As String)
            Using stream As FileStream = File.OpenRead(path)
                Data = New TemplateData(stream)
            End Using
        End Sub

        Public Property MaxMRows As Integer
            Get
                Return mRecords.Count
            End Get
            Set(ByVal value As Integer)
                If value < mRecords.Count Then mRecords.RemoveRange(value, mRecords.Count - value)
                Do While mRecords.Count < value
                    mRecords.Add(New Dictionary(Of String, Cell)())
                Loop
                ' The active record stays inside the sheet; the first record becomes active once there is one.
                mActive = New MPosition(Math.Min(Math.Max(mActive.MRow, 0), value - 1), mActive.Column, mActive.Row)
                UpdateScrollBar()
                Invalidate()
            End Set
        End Property

        ' While AllowUserToAddMRows is True, asking for the record just past the last one adds it.
        Default Public ReadOnly Property Item(ByVal mrow As Integer, ByVal key As String) As Cell
            Get
                If AllowUserToAddMRows AndAlso mrow = mRecords.Count Then MaxMRows = mrow + 1
                Dim record As Dictionary(Of String, Cell) = mRecords(mrow)
                Dim c As Cell = Nothing
                If Not record.TryGetValue(key, c) Then
                    c = New Cell(Me)
                    record.Add(key, c)
                End If
                Return c
            End Get
        End Property

        Public Property ScrollBars As ScrollBars
            Get
                Return mScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                mScrollBars = value
                UpdateScrollBar()
            End Set
        End Property

        Public Property ActiveBorder As BorderLine
            Get
                Return mActiveBorder
            End Get
            Set(ByVal value As BorderLine)
                mActiveBorder = value
                Invalidate()
            End Set
        End Property

        Public Property AlternateMRowColor As Boolean
            Get
                Return mAlternate
            End Get
            Set(ByVal value As Boolean)
                mAlternate = value
                Invalidate()
            End Set
        End Property

        ' Record i is painted with MRowColorPattern(i Mod length) while AlternateMRowColor is True.
        Public Property MRowColorPattern As Color()
            Get
                Return mPattern
            End Get
            Set(ByVal value As Color())
                mPattern = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property ActiveMRowIndex As Integer
            Get
                Return mActive.MRow
            End Get
        End Property

        Public ReadOnly Property ActiveCellKey As String
            Get
                Dim t As TemplateCell = If(mData Is Nothing, Nothing, mData.CellAt(mActive.Column, mActive.Row))
                Return If(t Is Nothing, "", t.Key)
            End Get
        End Property

        ' A record index outside the sheet leaves no record active.
        Public Property ActivePosition As MPosition
            Get
                Return mActive
            End Get
            Set(ByVal value As MPosition)
                Dim mrow As Integer = If(value.MRow >= 0 AndAlso value.MRow < mRecords.Count, value.MRow, -1)
                mActive = New MPosition(mrow, value.Column, value.Row)
                If mrow >= 0 Then
                    If mrow < mTop Then mTop = mrow
                    If mrow >= mTop + VisibleMRows() Then mTop = mrow - VisibleMRows() + 1
                    UpdateScrollBar()
                End If
                Invalidate()
            End Set
        End Property

        Private Function VisibleMRows() As Integer
            Return Math.Max(1, (ClientSize.Height - RecordsTop - 1) \ MRowHeight)
        End Function

        Private Sub UpdateScrollBar()
            If mInitializing Then Return
            Dim shown As Integer = VisibleMRows()
            mTop = Math.Max(0, Math.Min(mTop, mRecords.Count - shown))
            Dim needed As Boolean = (mScrollBars And ScrollBars.Vertical) <> 0 AndAlso mRecords.Count > shown
            If needed Then
                mScroll.Maximum = mRecords.Count - 1
                mScroll.LargeChange = shown
                mScroll.Value = mTop
            End If
            mScroll.Visible = needed
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBar()
        End Sub

        Private Function CellOf(ByVal p As MPosition) As Cell
            Dim t As TemplateCell = mData.CellAt(p.Column, p.Row)
            Dim c As Cell = Nothing
            If t IsNot Nothing Then mRecords(p.MRow).TryGetValue(t.Key, c)
            Return c
        End Function

        Private Function HitTest(ByVal pt As Point) As MPosition
            If mData Is Nothing OrElse pt.Y < RecordsTop Then Return Nothing
            Dim mrow As Integer = mTop + (pt.Y - RecordsTop) \ MRowHeight
            If mrow >= mRecords.Count Then Return Nothing
            Dim row As Integer = ((pt.Y - RecordsTop) Mod MRowHeight) \ RowHeight
            Dim x As Integer = pt.X - 1
            Dim t As TemplateCell = mData.Cells.Find(Function(c) c.Row = row AndAlso x >= c.Left AndAlso x < c.Left + c.Width)
            Return If(t Is Nothing, Nothing, New MPosition(mrow, t.Column, row))
        End Function

        ' The form handles these keys in its KeyDown handler; the sheet itself moves nothing on a key.
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return ProcessTabKey
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            If e.Button <> MouseButtons.Left Then Return
            Dim p As MPosition = HitTest(e.Location)
            If p Is Nothing Then Return
            ActivePosition = p
            Dim c As Cell = CellOf(p)
            If c IsNot Nothing AndAlso c.Editor IsNot Nothing Then mPressed = p
        End Sub

        ' A button cell notifies when the mouse is released over the cell it was pressed on.
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mPressed Is Nothing Then Return
            Dim p As MPosition = mPressed
            mPressed = Nothing
            Invalidate()
            If p.SameAs(HitTest(e.Location)) Then RaiseEvent CellNotify(Me, New MCellNotifyEventArgs(p))
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim p As MPosition = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso p IsNot Nothing Then RaiseEvent CellClick(Me, New MClickEventArgs(p))
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim p As MPosition = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso p IsNot Nothing Then RaiseEvent CellDoubleClick(Me, New MClickEventArgs(p))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            If mData IsNot Nothing Then
                For Each h As HeaderCell In ColumnHeaders.Cells.Where(Function(c) c.Template.Width > 0)
                    Dim r As Rectangle = CellRect(h.Template, 1)
                    g.FillRectangle(SystemBrushes.Control, r)
                    g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                    DrawText(g, h.Caption, r, HorizontalAlignment.Center, SystemColors.ControlText)
                Next

                Dim last As Integer = Math.Min(mRecords.Count - 1, mTop + VisibleMRows())
                For i As Integer = mTop To last
                    PaintRecord(g, i, RecordsTop + (i - mTop) * MRowHeight)
                Next
            End If
            g.DrawRectangle(SystemPens.ControlDarkDark, 0, 0, Width - 1, Height - 1)
        End Sub

        ' With row selection the active record is drawn in the highlight colours, except its active cell,
        ' which keeps the record colour so that the active border shows.
        Private Sub PaintRecord(ByVal g As Graphics, ByVal mrow As Integer, ByVal top As Integer)
            Dim back As Color = SystemColors.Window
            If mAlternate AndAlso mPattern IsNot Nothing AndAlso mPattern.Length > 0 Then back = mPattern(mrow Mod mPattern.Length)

            For Each t As TemplateCell In mData.Cells
                Dim r As Rectangle = CellRect(t, top)
                Dim p As New MPosition(mrow, t.Column, t.Row)
                Dim c As Cell = Nothing
                mRecords(mrow).TryGetValue(t.Key, c)
                Dim selected As Boolean = SelectionType = SelectionType.Row AndAlso mrow = mActive.MRow AndAlso Not p.SameAs(mActive)
                Using backBrush As New SolidBrush(If(selected, SystemColors.Highlight, back))
                    g.FillRectangle(backBrush, r)
                End Using
                g.DrawRectangle(SystemPens.ControlLight, r.X, r.Y, r.Width - 1, r.Height - 1)
                If c IsNot Nothing AndAlso c.Editor IsNot Nothing Then
                    Dim button As Rectangle = Rectangle.Inflate(r, -2, -2)
                    ControlPaint.DrawButton(g, button, If(p.SameAs(mPressed), ButtonState.Pushed, ButtonState.Normal))
                    DrawText(g, c.Editor.Text, button, HorizontalAlignment.Center, SystemColors.ControlText)
                ElseIf c IsNot Nothing AndAlso c.Value IsNot Nothing Then
                    DrawText(g, c.Value.ToString(), Rectangle.Inflate(r, -2, 0), t.Align, If(selected, SystemColors.HighlightText, ForeColor))
                End If
                If p.SameAs(mActive) AndAlso mActiveBorder IsNot Nothing AndAlso mActiveBorder.Style <> 0 Then
                    Using pen As New Pen(mActiveBorder.Color, 2)
                        g.DrawRectangle(pen, r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2)
                    End Using
                End If
            Next
        End Sub

        Private Shared Function CellRect(ByVal t As TemplateCell, ByVal top As Integer) As Rectangle
            Return New Rectangle(1 + t.Left, top + t.Row * RowHeight, t.Width, RowHeight)
        End Function

        Private Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal r As Rectangle, ByVal align As HorizontalAlignment, ByVal color As Color)
            Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix
            If align = HorizontalAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
            If align = HorizontalAlignment.Right Then flags = flags Or TextFormatFlags.Right
            TextRenderer.DrawText(g, text, Font, r, color, flags)
        End Sub

    End Class

End Namespace
