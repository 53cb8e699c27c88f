' Stand-in for the maker's slip detail dialog frmDENP_DISP: shows the kind and keys of one slip
' and, read-only, all columns of its rows, with the master names beside the codes.
Imports System.Data.OracleClient

Namespace frmDENP_DISP

    Public Class mFrmDENP_DISP
        Inherits Form

        Public mcnnMate As OracleConnection
        Public gobjCommDB As clsCommDB.mclsCommDB
        Public gdtbTENPO As DataTable
        Public gdtbSIIRE As DataTable
        Public gdtbTANTO As DataTable
        Public gdtbBUMON As DataTable
        Public gdtbSNAME As DataTable

        Public gintInMode As Integer
        Public gintInKaisya As Integer
        Public gintInDenpNo As Integer
        Public gintInSdate As Integer
        Public gintInTenpo As Integer
        Public gintInKubn As Integer
        Public gintInSiire As Integer
        Public gintInDenp As Integer
        Public gintInREGNO As Integer
        Public gintInSEQ As Integer
        Public gintInHtno As Integer

        Private ReadOnly lblHead As New Label()
        Private ReadOnly grdDenp As New DataGridView()

        Public Sub New()
            Text = "伝票明細"
            ClientSize = New Size(1000, 500)
            StartPosition = FormStartPosition.CenterParent

            lblHead.Dock = DockStyle.Top
            lblHead.AutoSize = False
            lblHead.Height = 28
            lblHead.TextAlign = ContentAlignment.MiddleLeft

            With grdDenp
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .RowHeadersVisible = False
            End With

            Controls.Add(grdDenp)
            Controls.Add(lblHead)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)

            Dim strKind As String = ""
            Dim strTable As String = Nothing
            Dim strOrder As String = ""
            Dim aryKeys As String() = {}
            Select Case gintInDenpNo
                Case 33
                    strKind = "発注伝票"
                    strTable = "HACYU"
                    aryKeys = {"S_DATE", "TENPO", "KUBN", "SIIRE", "DENP"}
                    strOrder = " ORDER BY GYO"
                Case 34, 234
                    strKind = "売上伝票"
                    strTable = "URTZM"
                    aryKeys = {"S_DATE", "TENPO", "KUBN", "REGNO", "DENP"}
                    strOrder = " ORDER BY GYO"
                Case 36, 336
                    strKind = "仕入伝票"
                    strTable = "SITZM"
                    aryKeys = {"S_DATE", "TENPO", "SEQ"}
                    strOrder = " ORDER BY GYO"
                Case 236
                    strKind = "仕入伝票"
                    strTable = "SITZM"
                    aryKeys = {"TENPO", "SEQ"}
                    strOrder = " ORDER BY GYO"
                Case 38
                    strKind = "移動伝票"
                    strTable = "IDOTZ"
                    aryKeys = {"S_DATE", "TENPO", "SEQ", "KUBN"}
                    strOrder = " ORDER BY GYO"
                Case 151
                    strKind = "経費伝票"
                    strTable = "IDOTZ"
                    aryKeys = {"S_DATE", "TENPO", "SEQ", "KUBN"}
                    strOrder = " ORDER BY GYO"
                Case 81
                    strKind = "商品組替伝票"
                    strTable = "IDOTZ"
                    aryKeys = {"S_DATE", "TENPO", "SEQ", "KUBN"}
                    strOrder = " ORDER BY GYO"
                Case 39
                    strKind = "棚卸伝票"
                    strTable = "TNATZ"
                    aryKeys = {"SDATE", "TENPO", "HTNO", "SEQ"}
                    strOrder = " ORDER BY GYO"
                Case 40
                    strKind = "売掛入金伝票"
                    strTable = "URTZT"
                    aryKeys = {"S_DATE", "TENPO", "DENP", "KUBN"}
                Case 41
                    strKind = "買掛支払伝票"
                    strTable = "SITZT"
                    aryKeys = {"S_DATE", "TENPO", "SEQ", "DENP"}
                Case 71
                    strKind = "取置伝票"
                    strTable = "TRTZT"
                    aryKeys = {"S_DATE", "TENPO", "KUBN", "REGNO", "DENP"}
            End Select

            Dim strHead As String = "伝票種別: " & gintInDenpNo & " " & strKind
            For Each strKey As String In aryKeys
                strHead &= "    " & KeyText(strKey)
            Next
            lblHead.Text = strHead

            Dim dtbDenp As New DataTable()
            ' The screen searches kinds that have no detail here (the order file, 32) and then opens
            ' this dialog with kind 0; it shows an empty list.
            If strTable IsNot Nothing Then
                Dim cmd As New OracleCommand()
                cmd.Connection = mcnnMate
                cmd.CommandText = "SELECT * FROM " & strTable & " WHERE KAISYA = :KAISYA"
                cmd.Parameters.AddWithValue(":KAISYA", gintInKaisya)
                For Each strKey As String In aryKeys
                    cmd.CommandText &= " AND " & strKey & " = :" & strKey
                    cmd.Parameters.AddWithValue(":" & strKey, KeyValue(strKey))
                Next
                cmd.CommandText &= strOrder
                Using rdr As OracleDataReader = cmd.ExecuteReader()
                    dtbDenp.Load(rdr)
                End Using
                For Each col As DataColumn In dtbDenp.Columns
                    col.ColumnName = col.ColumnName.ToUpper()
                Next
                AddNames(dtbDenp, "TENPO", gdtbTENPO, "店舗名")
                AddNames(dtbDenp, "ATEN", gdtbTENPO, "相手店舗名")
                AddNames(dtbDenp, "SIIRE", gdtbSIIRE, "仕入先名")
                AddNames(dtbDenp, "TANTO", gdtbTANTO, "担当者名")
                AddNames(dtbDenp, "BUMON", gdtbBUMON, "部門名")
            End If
            grdDenp.DataSource = dtbDenp
            grdDenp.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Private Function KeyValue(strKey As String) As Integer
            Select Case strKey
                Case "S_DATE", "SDATE"
                    Return gintInSdate
                Case "TENPO"
                    Return gintInTenpo
                Case "KUBN"
                    Return gintInKubn
                Case "SIIRE"
                    Return gintInSiire
                Case "DENP"
                    Return gintInDenp
                Case "REGNO"
                    Return gintInREGNO
                Case "SEQ"
                    Return gintInSEQ
                Case Else
                    Return gintInHtno
            End Select
        End Function

        Private Function KeyText(strKey As String) As String
            Select Case strKey
                Case "S_DATE", "SDATE"
                    Return "処理日付: " & Format(gintInSdate, "0000/00/00")
                Case "TENPO"
                    Return "店舗: " & gintInTenpo & " " & MasterName(gdtbTENPO, gintInTenpo)
                Case "KUBN"
                    Return "区分: " & gintInKubn
                Case "SIIRE"
                    Return "仕入先: " & gintInSiire
                Case "DENP"
                    Return "伝票番号: " & gintInDenp
                Case "REGNO"
                    Return "レジ: " & gintInREGNO
                Case "SEQ"
                    Return "SEQ: " & gintInSEQ
                Case Else
                    Return "端末: " & gintInHtno
            End Select
        End Function

        ' Puts a column of names right after the code column, when the rows have that column.
        Private Shared Sub AddNames(dtbDenp As DataTable, strCode As String, dtbMaster As DataTable, strCaption As String)
            If Not dtbDenp.Columns.Contains(strCode) Then Return
            Dim colName As DataColumn = dtbDenp.Columns.Add(strCaption, GetType(String))
            colName.SetOrdinal(dtbDenp.Columns(strCode).Ordinal + 1)
            For Each drw As DataRow In dtbDenp.Rows
                drw(colName) = MasterName(dtbMaster, drw(strCode))
            Next
        End Sub

        Private Shared Function MasterName(dtbMaster As DataTable, objCode As Object) As String
            Dim drw As DataRow = dtbMaster.Rows.Find(objCode)
            If drw Is Nothing Then Return ""
            Return drw("NM").ToString()
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.Escape OrElse keyData = Keys.F1 Then
                Close()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class

End Namespace
