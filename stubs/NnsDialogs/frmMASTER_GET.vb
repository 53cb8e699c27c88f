' Stand-in for the maker's code lookup dialog frmMASTER_GET: lists the codes and names of one
' master for the company, optionally limited by up to two code ranges, and hands back the row
' picked with Enter or a double-click.
Imports System.Data.OracleClient

Namespace frmMASTER_GET

    Public Class mfrmMASTER_GET
        Inherits Form

        Public mobjCmn As clsCommDB.mclsCommDB
        Public mcnnMate As OracleConnection
        Public mintInKaisya As Integer
        Public mintInMaster As Integer
        Public mintInMasterSub As Integer

        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long

        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Private ReadOnly grdList As New DataGridView()
        Private ReadOnly pnlCond1 As New FlowLayoutPanel()
        Private ReadOnly lblCond1 As New Label()
        Private ReadOnly txtCond1_F As New TextBox()
        Private ReadOnly txtCond1_T As New TextBox()
        Private ReadOnly pnlCond2 As New FlowLayoutPanel()
        Private ReadOnly lblCond2 As New Label()
        Private ReadOnly txtCond2_F As New TextBox()
        Private ReadOnly txtCond2_T As New TextBox()

        Public Sub New()
            Text = "マスター検索"
            ClientSize = New Size(420, 480)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False

            With grdList
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .MultiSelect = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .Columns.Add("CD", "コード")
                .Columns.Add("NM", "名称")
                .Columns(0).Width = 120
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            AddHandler grdList.CellDoubleClick, AddressOf grdList_CellDoubleClick

            ' Docking goes from the last control added to the first, so the grid takes what the
            ' two range rows leave and Cond1 ends up on top.
            Controls.Add(grdList)
            Controls.Add(CondRow(pnlCond2, lblCond2, txtCond2_F, txtCond2_T))
            Controls.Add(CondRow(pnlCond1, lblCond1, txtCond1_F, txtCond1_T))
        End Sub

        Private Function CondRow(pnl As FlowLayoutPanel, lbl As Label, txtFrom As TextBox, txtTo As TextBox) As FlowLayoutPanel
            pnl.Dock = DockStyle.Top
            pnl.AutoSize = True
            lbl.AutoSize = True
            lbl.Anchor = AnchorStyles.Left
            txtFrom.Width = 110
            txtTo.Width = 110
            Dim lblTilde As New Label With {.Text = "～", .AutoSize = True, .Anchor = AnchorStyles.Left}
            pnl.Controls.AddRange(New Control() {lbl, txtFrom, lblTilde, txtTo})
            AddHandler txtFrom.Validated, AddressOf txtCond_Validated
            AddHandler txtTo.Validated, AddressOf txtCond_Validated
            Return pnl
        End Function

        ' Runs at every ShowDialog, as one object may be shown more than once.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return

            mblnOutFlag = False
            pnlCond1.Visible = mblnInCond1_Flag
            lblCond1.Text = mstrInCond1_Name
            txtCond1_F.Text = CStr(mlngInCond1_From)
            txtCond1_T.Text = CStr(mlngInCond1_To)
            pnlCond2.Visible = mblnInCond2_Flag
            lblCond2.Text = mstrInCond2_Name
            txtCond2_F.Text = CStr(mlngInCond2_From)
            txtCond2_T.Text = CStr(mlngInCond2_To)
            subList()
            grdList.Focus()
        End Sub

        Private Sub txtCond_Validated(sender As Object, e As EventArgs)
            mlngInCond1_From = CLng(Val(txtCond1_F.Text))
            mlngInCond1_To = CLng(Val(txtCond1_T.Text))
            mlngInCond2_From = CLng(Val(txtCond2_F.Text))
            mlngInCond2_To = CLng(Val(txtCond2_T.Text))
            subList()
        End Sub

        Private Sub subList()
            Dim cmd As New OracleCommand()
            Dim strTable As String
            Dim strCode As String = "CD"
            Dim strWhere As String = ""
            Select Case mintInMaster
                Case 3
                    strTable = "TENPO"
                Case 5
                    strTable = "BUMON"
                Case 8
                    strTable = "SIIRE"
                Case 13
                    strTable = "SNAME"
                    strCode = "SUB"
                    strWhere = " AND MAIN = :MAIN"
                    cmd.Parameters.AddWithValue(":MAIN", mintInMasterSub)
                Case 14
                    strTable = "TANTO"
                Case 22
                    strTable = "KMF"
                Case Else
                    strTable = Nothing
            End Select

            grdList.Rows.Clear()
            If strTable Is Nothing Then Return

            cmd.Connection = mcnnMate
            cmd.Parameters.AddWithValue(":KAISYA", mintInKaisya)
            ' A range of 0 to 0 sets no limit.
            If mlngInCond1_From <> 0 OrElse mlngInCond1_To <> 0 Then
                strWhere &= " AND " & strCode & " BETWEEN :FROM1 AND :TO1"
                cmd.Parameters.AddWithValue(":FROM1", mlngInCond1_From)
                cmd.Parameters.AddWithValue(":TO1", mlngInCond1_To)
            End If
            If mlngInCond2_From <> 0 OrElse mlngInCond2_To <> 0 Then
                strWhere &= " AND " & strCode & " BETWEEN :FROM2 AND :TO2"
                cmd.Parameters.AddWithValue(":FROM2", mlngInCond2_From)
                cmd.Parameters.AddWithValue(":TO2", mlngInCond2_To)
            End If
            cmd.CommandText = "SELECT " & strCode & " AS CD, COALESCE(NM, '') AS NM FROM " & strTable &
                " WHERE KAISYA = :KAISYA" & strWhere & " ORDER BY " & strCode

            Using rdr As OracleDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    grdList.Rows.Add(CLng(rdr("CD")), CStr(rdr("NM")))
                End While
            End Using
        End Sub

        Private Sub subChoose()
            If grdList.CurrentRow Is Nothing Then Return
            mlngOutCD = CLng(grdList.CurrentRow.Cells(0).Value)
            mstrOutNM = CStr(grdList.CurrentRow.Cells(1).Value)
            mblnOutFlag = True
            Close()
        End Sub

        Private Sub grdList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 Then subChoose()
        End Sub

        ' Caught here, before the grid would take Enter as a move to the next row.
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Enter
                    If ActiveControl Is grdList Then
                        subChoose()
                    Else
                        SelectNextControl(ActiveControl, True, True, True, True)
                    End If
                    Return True
                Case Keys.Escape
                    mblnOutFlag = False
                    Close()
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class

End Namespace
