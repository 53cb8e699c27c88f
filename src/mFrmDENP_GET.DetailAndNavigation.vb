' Opens a detail form for the chosen row of the result grid, moves the cursor around the grid from
' the keyboard, and keeps the search settings in step with the slip and range combo boxes. The
' slip combo sets gintInDenpNo and gintIn区分, and the two range combos can then overwrite gintIn区分.
' sub表示処理 and subHead_Disp_その他 both read those two fields later, so the combos must be handled
' before either runs. sub表示処理 builds a mFrmDENP_DISP and gives it this form's connection and
' lookup tables. It maps the search type to the detail form's type code and key fields from the
' row, shows it modally, then returns the cursor to the row. The cursor procedures keep the row
' inside the grid and use only columns 6 and 7.
Imports NnsTextBox
Imports clsCommDB
Imports GrapeCity.Win.ElTabelle

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    '/**********************************************************************************************/
    '/*  変数                                                                                      */
    '/**********************************************************************************************/
    '【 パラメーター入力 】

    '/**********************************************************************************************/
    '/*　MultiRowメソッド（表示処理）                                                              */
    '/*　【機能】                                                                                  */
    '/*　    指定された行のデータをセット                                                          */
    '/*　【引数】                                                                                  */
    '/*　    intGyo : MultiRowの行番号                                                             */
    '/*　                                                                                          */
    '/*　                                                                                          */
    '/*　【戻り値】                                                                                */
    '/*　                                                                                          */
    '/**********************************************************************************************/
    Private Sub sub表示処理(ByVal intGyo As Integer)
        Dim drwTmp As DataRow
        Dim objTENPO As System.Data.DataRowView
        Dim objSIIRE As System.Data.DataRowView
        Dim objTANTO As System.Data.DataRowView
        Dim objBUMON As System.Data.DataRowView
        Dim objSNAME As System.Data.DataRowView

        ' A row index of -1 opens nothing, so callers can pass the grid's "no active row" value
        ' straight through.
        If (intGyo = -1) Then

        Else
            Dim frmDispDenp As frmDENP_DISP.mFrmDENP_DISP
            ' The grid row number is used directly as the row index of mdtbData, so the grid's
            ' rows must be in the same order as the table's. Any value other than -1 outside 0 to
            ' Rows.Count - 1 raises an exception here.
            drwTmp = mdtbData.Rows(intGyo)
            frmDispDenp = New frmDENP_DISP.mFrmDENP_DISP()
            ' The detail form gets this form's connection and database object, so it reads through
            ' the same objects rather than opening its own.
            frmDispDenp.mcnnMate = Me.gobjCommDB.mcnnMate
            frmDispDenp.gobjCommDB = Me.gobjCommDB

            ' Clone copies only the table's columns and constraints, no rows. The loop then
            ' imports the rows of DefaultView, so only rows that pass the view's current filter
            ' reach the detail form, in the view's sort order. The four tables below are copied
            ' the same way.
            frmDispDenp.gdtbTENPO = Me.gdtbTENPO.Clone
            With Me.gdtbTENPO.DefaultView
                For Each objTENPO In Me.gdtbTENPO.DefaultView
                    frmDispDenp.gdtbTENPO.ImportRow(objTENPO.Row)
                Next
            End With
            frmDispDenp.gdtbSIIRE = Me.gdtbSIIRE.Clone
            With Me.gdtbSIIRE.DefaultView
                For Each objSIIRE In Me.gdtbSIIRE.DefaultView
                    frmDispDenp.gdtbSIIRE.ImportRow(objSIIRE.Row)
                Next
            End With
            frmDispDenp.gdtbTANTO = Me.gdtbTANTO.Clone
            With Me.gdtbTANTO.DefaultView
                For Each objTANTO In Me.gdtbTANTO.DefaultView
                    frmDispDenp.gdtbTANTO.ImportRow(objTANTO.Row)
                Next
            End With
            frmDispDenp.gdtbBUMON = Me.gdtbBUMON.Clone
            With Me.gdtbBUMON.DefaultView
                For Each objBUMON In Me.gdtbBUMON.DefaultView
                    frmDispDenp.gdtbBUMON.ImportRow(objBUMON.Row)
                Next
            End With
            frmDispDenp.gdtbSNAME = Me.gdtbSNAME.Clone
            With Me.gdtbSNAME.DefaultView
                For Each objSNAME In Me.gdtbSNAME.DefaultView
                    frmDispDenp.gdtbSNAME.ImportRow(objSNAME.Row)
                Next
            End With

            With frmDispDenp
                .gintInMode = 1
                .gintInKaisya = Me.gintIni会社
                ' Maps the search type chosen in cboDENP to the detail form's type code and key
                ' fields. Some codes pass through unchanged (33, 38, 39, 40, 41, 151, 81). Others
                ' drop by one: 35 becomes 34, 37 becomes 36, 72 becomes 71, 235 becomes 234, 237
                ' becomes 236 and 337 becomes 336. A type with no case here, such as 32 from
                ' cboDENP index 8, leaves the detail form with only its mode and company set.
                Select Case Me.gintInDenpNo
                    Case 33
                        .gintInDenpNo = 33
                        ' CInt on a row field throws InvalidCastException when the column holds
                        ' DBNull or text that is not a number. Every key column read below must
                        ' therefore be filled for the rows of this type.
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInSiire = CInt(drwTmp("SIIRE"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                    Case 35
                        ' Type 35 opens detail type 34. It is keyed by REG as well as DENP and
                        ' reads no SIIRE.
                        .gintInDenpNo = 34
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        '2010.01.28　棚卸区分追加<--    
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        '<--2010.01.28　棚卸区分追加    
                        .gintInDenp = CInt(drwTmp("DENP"))
                        ' REG is read only for types 35, 72 and 235, so only their result sets
                        ' need that column.
                        .gintInREGNO = CInt(drwTmp("REG"))
                        '２０１３．１０．０４ 追加 ---->
                    Case 37
                        ' Type 37 opens detail type 36. Its key adds SEQ to the same fields as
                        ' type 33.
                        .gintInDenpNo = 36
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInSiire = CInt(drwTmp("SIIRE"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInSEQ = CInt(drwTmp("SEQ"))
                        '２０１３．１０．０４ 追加 <----
                    Case 38
                        ' Type 38 is keyed by SDATE, TENPO and SEQ only. It reads no DENP column.
                        .gintInDenpNo = 38
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInSEQ = CInt(drwTmp("SEQ"))
                        ' Type 38 reads no KUBN column. Its category comes from the slip combo
                        ' index instead, so this must stay in step with
                        ' cboDENP_SelectedIndexChanged, where indexes 3 to 6 set gintIn区分 to 1, 3,
                        ' 11 and 12.
                        Select Case Me.cboDENP.SelectedIndex
                            ' Only cboDENP indexes 3 to 6 produce type 38. Any other index leaves
                            ' gintInKubn at whatever the new detail form starts with.
                            Case 3
                                .gintInKubn = 1
                            Case 4
                                .gintInKubn = 3
                            Case 5
                                .gintInKubn = 11
                            Case 6
                                .gintInKubn = 12
                        End Select
                    Case 39
                        .gintInDenpNo = 39
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        ' HTNO is read only for type 39.
                        .gintInHtno = CInt(drwTmp("HTNO"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInSEQ = CInt(drwTmp("SEQ"))
                    Case 40
                        .gintInDenpNo = 40
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        ' Type 40 passes a fixed value of 30 instead of reading a KUBN column.
                        .gintInKubn = 30
                        .gintInDenp = CInt(drwTmp("DENP"))
                    Case 41             '12/12/25
                        ' Type 41 passes no KUBN. Its key is SDATE, TENPO, DENP and SEQ.
                        .gintInDenpNo = 41
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInSEQ = CInt(drwTmp("SEQ"))
                    Case 72
                        .gintInDenpNo = 71
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInREGNO = CInt(drwTmp("REG"))
                    Case 151
                        .gintInDenpNo = 151
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInSeq = CInt(drwTmp("SEQ"))
                        .gintInDenp = CInt(drwTmp("DENP"))   '2016.11.04
                        ' Type 151 passes a fixed value of 51, and it also needs the DENP column.
                        .gintInKubn = 51
                    Case 81
                        ' Type 81 is keyed by SDATE, TENPO, SEQ and KUBN. It reads no DENP column.
                        .gintInDenpNo = 81
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInSeq = CInt(drwTmp("SEQ"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                    Case 235
                        .gintInDenpNo = 234
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInREGNO = CInt(drwTmp("REG"))
                    Case 237
                        .gintInDenpNo = 236
                        ' Type 237 sets no gintInSdate, so its rows need no SDATE column.
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInSeq = CInt(drwTmp("SEQ"))
                    Case 337
                        ' Type 337 uses the widest key: all six of SDATE, TENPO, KUBN, SIIRE, DENP
                        ' and SEQ.
                        .gintInDenpNo = 336
                        .gintInSdate = CInt(drwTmp("SDATE"))
                        .gintInTenpo = CInt(drwTmp("TENPO"))
                        .gintInKubn = CInt(drwTmp("KUBN"))
                        .gintInSiire = CInt(drwTmp("SIIRE"))
                        .gintInDenp = CInt(drwTmp("DENP"))
                        .gintInSeq = CInt(drwTmp("SEQ"))
                        '２０１０．０１．２２　修正<-----
                End Select

                ' ShowDialog blocks until the detail form closes, so the cursor reset below runs
                ' only after the user leaves it.
                .ShowDialog()

                ' Returning to column 6 of the same row matches where the arrow procedures put the
                ' cursor when it is not on the select button.
                Me.mrsDENP.ActivePosition = New MPosition(intGyo, 6, 0)
            End With

            '解放
            frmDispDenp.Dispose()
            frmDispDenp = Nothing
        End If
    End Sub

    '/**********************************************************************************************/
    '/*　スクロールアップ処理シーケンス                                                            */
    '/*　【機能】                                                                                  */
    '/*　    PageUpの処理                                                                          */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subPageUp_syori()
        Dim intGyoNo As Integer
        ' A page moves nine rows. The result is clamped at row 0, so from row 5 the cursor goes to
        ' row 0 rather than row -4.
        intGyoNo = Me.mrsDENP.ActiveMRowIndex
        intGyoNo = intGyoNo - 9
        If intGyoNo < 0 Then intGyoNo = 0
        ' The column is kept across the move. The cursor stays on the button column 7 if the
        ' active cell key is "btnSELECT", otherwise it lands on column 6, so these two columns are
        ' the only stops.
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　スクロールダウン処理シーケンス                                                            */
    '/*　【機能】                                                                                  */
    '/*　    PageDownの処理                                                                        */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subPageDown_syori()
        Dim intGyoNo As Integer
        intGyoNo = Me.mrsDENP.ActiveMRowIndex
        ' A page moves nine rows down and is clamped to the last row, MaxMRows - 1. With 20 rows,
        ' row 15 gives 24, which is clamped to 19.
        intGyoNo = intGyoNo + 9
        If intGyoNo > Me.mrsDENP.MaxMRows - 1 Then intGyoNo = Me.mrsDENP.MaxMRows - 1
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　上キー押下処理シーケンス                                                                  */
    '/*　【機能】                                                                                  */
    '/*　    UP ARROWキーの処理                                                                    */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subUp_syori()
        Dim intGyoNo As Integer
        ' Moves one row up. At row 0 the value becomes -1 and is clamped back to 0, so the cursor
        ' stays on the first row.
        intGyoNo = Me.mrsDENP.ActiveMRowIndex - 1
        If intGyoNo < 0 Then intGyoNo = 0
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　下キー押下処理シーケンス                                                                  */
    '/*　【機能】                                                                                  */
    '/*　    DOWN ARROWキーの処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subDown_syori()
        Dim intGyoNo As Integer
        ' Moves one row down, clamped to MaxMRows - 1, so on the last row the cursor does not
        ' move.
        intGyoNo = Me.mrsDENP.ActiveMRowIndex + 1
        If intGyoNo > Me.mrsDENP.MaxMRows - 1 Then intGyoNo = Me.mrsDENP.MaxMRows - 1
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　左キー押下処理シーケンス                                                                  */
    '/*　【機能】                                                                                  */
    '/*　    LEFT ARROWキーの処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subLeft_syori()
        Dim intGyoNo As Integer
        ' Left swaps between column 6 and the button column 7 on the same row. With only two
        ' stops, left and right both act as a toggle.
        intGyoNo = Me.mrsDENP.ActiveMRowIndex
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　右キー押下処理シーケンス                                                                  */
    '/*　【機能】                                                                                  */
    '/*　    RIGHT ARROWキーの処理                                                                 */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subRIGHT_syori()
        Dim intGyoNo As Integer

        ' The body is the same as subLeft_syori, so right also flips between columns 6 and 7
        ' without changing the row.
        intGyoNo = Me.mrsDENP.ActiveMRowIndex
        If Me.mrsDENP.ActiveCellKey = "btnSELECT" Then
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 6, 0)
        Else
            Me.mrsDENP.ActivePosition = New MPosition(intGyoNo, 7, 0)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　伝票名称（ComboBox）                                                                      */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.Windows.Forms.KeyEventArgs                                          */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboDENP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDENP.KeyDown
        ' Enter moves focus on only when an item is selected. With SelectedIndex -1 the focus
        ' stays in the combo so a slip type must be picked first. The arguments move forward
        ' through tab stops, include nested controls and wrap at the end.
        If e.KeyCode = Keys.Enter AndAlso Me.cboDENP.SelectedIndex <> -1 Then
            Me.SelectNextControl(cboDENP, True, True, True, True)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　区分（ComboBox)                                                                           */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.Windows.Forms.KeyEventArgs                                          */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboKUBN_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboKUBN_F.KeyDown
        ' Same Enter rule as cboDENP: focus moves on only once a range start item is chosen.
        If e.KeyCode = Keys.Enter AndAlso Me.cboKUBN_F.SelectedIndex <> -1 Then
            Me.SelectNextControl(cboKUBN_F, True, True, True, True)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　区分（ComboBox)                                                                           */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.Windows.Forms.KeyEventArgs                                          */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboKUBN_T_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboKUBN_T.KeyDown
        ' Same Enter rule for the range end combo.
        If e.KeyCode = Keys.Enter AndAlso Me.cboKUBN_T.SelectedIndex <> -1 Then
            Me.SelectNextControl(cboKUBN_T, True, True, True, True)
        End If
    End Sub
    '/**********************************************************************************************/
    '/*　伝票名称　Changedｲﾍﾞﾝﾄ                                                                    */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.EventArgs                                                           */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboDENP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDENP.SelectedIndexChanged

        ' The search settings and header are rebuilt only while gintInMode is 0. In any other mode
        ' a selection change only returns focus to the combo.
        If gintInMode = 0 Then
            ' Indexes 3 to 6 all search type 38 and differ only in gintIn区分, which sub表示処理 and
            ' subHead_Disp_その他 both read.
            Select Case Me.cboDENP.SelectedIndex
                Case 0
                    ' mint伝票No keeps the combo index itself, while gintInDenpNo holds the search
                    ' type derived from it.
                    mint伝票No = 0
                    Me.gintInDenpNo = 33
                    ' Indexes 0 to 2 and 8 set gintIn区分 to 0, so their value comes only from a
                    ' later choice in cboKUBN_F or cboKUBN_T.
                    Me.gintIn区分 = 0
                Case 1
                    mint伝票No = 1
                    Me.gintInDenpNo = 35
                    Me.gintIn区分 = 0
                    '２０１３．１０．０４ 変更 ---->
                Case 2
                    mint伝票No = 2
                    Me.gintInDenpNo = 37
                    Me.gintIn区分 = 0
                Case 3
                    ' For example, index 4 gives type 38 with gintIn区分 3. subHead_Disp_その他 turns
                    ' that into a four-digit range of 0 to 9999 and calls subBUMON_SYORI, and
                    ' sub表示処理 passes 3 as the detail form's gintInKubn.
                    mint伝票No = 3
                    Me.gintInDenpNo = 38
                    Me.gintIn区分 = 1
                Case 4
                    mint伝票No = 4
                    Me.gintInDenpNo = 38
                    Me.gintIn区分 = 3
                Case 5
                    mint伝票No = 5
                    Me.gintInDenpNo = 38
                    Me.gintIn区分 = 11
                Case 6
                    mint伝票No = 6
                    Me.gintInDenpNo = 38
                    Me.gintIn区分 = 12

                    '２０１３．１０．０４ 変更 <----
                Case 7
                    mint伝票No = 7
                    Me.gintInDenpNo = 39
                    Me.gintIn区分 = 1
                Case 8
                    '２００２／１１／２７
                    mint伝票No = 8
                    ' Index 8 yields type 32, which subHead_Disp_その他 handles together with 33 and
                    ' 37 as a six-digit range.
                    Me.gintInDenpNo = 32
                    Me.gintIn区分 = 0
                Case 9
                    mint伝票No = 9
                    Me.gintInDenpNo = 40
                    Me.gintIn区分 = 1
                Case 10
                    '２００２／１１／２７
                    mint伝票No = 10
                    Me.gintInDenpNo = 41
                    Me.gintIn区分 = 1
                Case 11
                    '12/06/08 追加
                    mint伝票No = 11
                    Me.gintInDenpNo = 72
                    Me.gintIn区分 = 1
                Case 12
                    mint伝票No = 12
                    Me.gintInDenpNo = 151
                    Me.gintIn区分 = 1
                Case 13
                    mint伝票No = 13
                    Me.gintInDenpNo = 81
                    Me.gintIn区分 = 1
                    '２０１３．１０．０４ 変更 <----
            End Select
            ' These four calls run after both gintInDenpNo and gintIn区分 are set, so each one sees
            ' the new type. They must stay after the Select block.
            Call subCboKUBN_Set() ' 区分コンボボックスの設定
            Call subHEAD_項目_Set()
            Call subEnable_True()
            Call subHEAD_Disp_Main()
        End If
        ' Focus is returned to the combo in every mode, so changing the selection never moves the
        ' user on.
        Me.cboDENP.Focus()
    End Sub


    '/**********************************************************************************************/
    '/*　区分　（ComboBoxChanged）                                                                 */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.EventArgs                                                           */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboKUBN_F_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKUBN_F.SelectedIndexChanged
        ' The range start combo's index is read differently for each cboDENP index. For example,
        ' cboDENP 2 with cboKUBN_F 4 gives gintIn区分 11. For cboDENP 3 to 6, item 0 gives the same
        ' value that cboDENP's own handler set. An index with no case, including cboDENP 9 to 13,
        ' leaves gintIn区分 unchanged.
        Select Case Me.cboDENP.SelectedIndex
            Case 0  ' 累計表
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                End Select
            Case 1  ' 棚卸表
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                End Select
            Case 2  ' 商品別　　　　　　( 返品 )
                '２０１３．１０．０４ 変更 ---->
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                    Case 2
                        gintIn区分 = 3
                    Case 3
                        gintIn区分 = 4
                    Case 4
                        ' 11 and 12 come after 4 as the fifth and sixth category
                        ' values.
                        gintIn区分 = 11
                    Case 5
                        gintIn区分 = 12
                End Select
                '２０１３．１０．０４ 変更 <----
            Case 3  ' 振入
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                End Select
            Case 4  ' 振替
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 3
                End Select
            Case 5  ' 振替
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 11
                End Select
            Case 6  ' 振替
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 12
                End Select
            Case 7  ' 調整在庫
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                End Select
            Case 8  ' 棚卸表修正
                Select Case Me.cboKUBN_F.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                    Case 2
                        gintIn区分 = 3
                End Select
        End Select
        ' Focus is put back on the start combo after every change, so the selection does not move
        ' the cursor on.
        Me.cboKUBN_F.Focus()
    End Sub


    '/**********************************************************************************************/
    '/*　区分　（ComboBoxChanged）                                                                 */
    '/*　【機能】                                                                                  */
    '/*　    フォーカスの移動処理                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    ByVal sender As System.Object                                                         */
    '/*　    ByVal e As System.EventArgs                                                           */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub cboKUBN_T_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKUBN_T.SelectedIndexChanged
        ' Both range combos write the one field gintIn区分, so the combo changed last decides the
        ' value. This handler reacts only for cboDENP 0, 1, 2 and 8; for 3 to 7 a change of the
        ' end combo leaves gintIn区分 as it was.
        Select Case Me.cboDENP.SelectedIndex
            Case 0  ' 累計表
                Select Case Me.cboKUBN_T.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                End Select
            Case 1  ' 棚卸表
                Select Case Me.cboKUBN_T.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                End Select
            Case 2  ' 商品別　　　　　　( 返品 )
                '２０１３．１０．０４ 変更 ---->
                Select Case Me.cboKUBN_T.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                    Case 2
                        gintIn区分 = 3
                    Case 3
                        gintIn区分 = 4
                    Case 4
                        gintIn区分 = 11
                    Case 5
                        gintIn区分 = 12
                End Select
                '２０１３．１０．０４ 変更 <----
            Case 8  ' 棚卸表修正
                Select Case Me.cboKUBN_T.SelectedIndex
                    Case 0
                        gintIn区分 = 1
                    Case 1
                        gintIn区分 = 2
                    Case 2
                        gintIn区分 = 3
                End Select
        End Select
        ' Focus is put back on the end combo after every change, as with the start combo.
        Me.cboKUBN_T.Focus()
    End Sub

    '/**********************************************************************************************/
    '/*　伝票番号その他                                                                            */
    '/*　【機能】                                                                                  */
    '/*　    項目のエンタブル対策                                                                  */
    '/*　【引数】                                                                                  */
    '/*　    なし                                                                                  */
    '/*　【戻り値】                                                                                */
    '/*　    なし                                                                                  */
    '/**********************************************************************************************/
    Private Sub subHead_Disp_その他()
        ' The minimum is reset to 0 on every call so that the minimum of 1 set for type 81 does
        ' not carry over when another type is chosen.
        Me.txtCond1_F.NnsMinValue = 0
        Me.txtCond1_T.NnsMinValue = 0
        ' NnsMaxValue and MaxLength are always set as a pair, so the digit limit equals the width
        ' of the largest value: 999999 has six digits and a MaxLength of 6. A type with no case
        ' here, such as 151, changes only the minimum and keeps the previous maximum and length.
        Select Case gintInDenpNo
            Case 32, 33, 37, 41, 237, 337
                ' 2020.03.26 仕入 最大値 ９９９９９９ に変更
                Me.txtCond1_F.NnsMaxValue = 999999       '仕入
                Me.txtCond1_T.NnsMaxValue = 999999       '仕入
                Me.txtCond1_F.MaxLength = 6              '仕入
                Me.txtCond1_T.MaxLength = 6              '仕入

                '2010.01.27　仕入追加<--    
                Call subSIIRE_Syori()
                '<--2010.01.27　仕入追加    
            Case 35, 40, 72, 235
                ' These types take a thirteen-digit range, 0 to 9999999999999, with MaxLength 13
                ' to match.
                Me.txtCond1_F.NnsMaxValue = 9999999999999        '伝票番号
                Me.txtCond1_T.NnsMaxValue = 9999999999999        '伝票番号
                Me.txtCond1_F.MaxLength = 13             '伝票番号
                Me.txtCond1_T.MaxLength = 13             '伝票
                Call subKMF_Syori()
            Case 38
                ' For type 38 the range width comes from gintIn区分, so that field must be set
                ' before this runs. A value other than 1, 2, 3, 4, 11 or 12 leaves the earlier
                ' maximum and length in place.
                Select Case Me.gintIn区分
                    Case 1, 2      '経由在庫移動 % 倉庫間商品移動
                        Me.txtCond1_F.NnsMaxValue = 99999        '伝票番号
                        Me.txtCond1_T.NnsMaxValue = 99999        '伝票番号
                        Me.txtCond1_F.MaxLength = 5             '伝票番号
                        Me.txtCond1_T.MaxLength = 5             '伝票
                        Call subTENPO_In_Syori()
                    Case 3, 4      '部門移動% 手入力移動
                        Me.txtCond1_F.NnsMaxValue = 9999        '伝票番号
                        Me.txtCond1_T.NnsMaxValue = 9999        '伝票番号
                        Me.txtCond1_F.MaxLength = 4             '伝票番号
                        Me.txtCond1_T.MaxLength = 4             '伝票
                        Call subBUMON_SYORI()
                    Case 11, 12
                        ' Gintin区分 11 and 12 share a ten-digit range, 0 to 9999999999.
                        Me.txtCond1_F.NnsMaxValue = 9999999999        '伝票番号
                        Me.txtCond1_T.NnsMaxValue = 9999999999        '伝票番号
                        Me.txtCond1_F.MaxLength = 10             '伝票番号
                        Me.txtCond1_T.MaxLength = 10             '伝票
                        Call subFURIKAE_Syori()
                End Select
            Case 39
                Me.txtCond1_F.NnsMaxValue = 99999999        '伝票番号
                Me.txtCond1_T.NnsMaxValue = 99999999        '伝票番号
                Me.txtCond1_F.MaxLength = 8             '伝票
                Me.txtCond1_T.MaxLength = 8             '伝票番号
                ' Type 39 hides both name labels beside the range boxes; no case in this procedure
                ' shows them again.
                Me.lblCond1_F_Nm.Visible = False
                Me.lblCond1_T_Nm.Visible = False
                Call subTna_SYORI()
            Case 81
                ' Type 81 is the only case that raises the minimum, giving a one-digit range of 1
                ' to 2. The other cases keep the minimum of 0 set above.
                Me.txtCond1_F.NnsMinValue = 1
                Me.txtCond1_T.NnsMinValue = 1
                Me.txtCond1_F.NnsMaxValue = 2
                Me.txtCond1_T.NnsMaxValue = 2
                Me.txtCond1_F.MaxLength = 1                             '伝票
                Me.txtCond1_T.MaxLength = 1                             '伝票番号
                Call sub商品組替_SYORI()

        End Select
    End Sub

    Private Sub txtCond1_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCond1_F.KeyDown
        ' On Enter or Tab in the range start box, mblnFromTo is set to True only when element 8 of
        ' strその他 is "1". This handler only ever sets the flag to True and never clears it.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If strその他(8) = "1" Then
                mblnFromTo = True
            End If
        End If
    End Sub


End Class
