' Prepares the header area of a slip inquiry form and answers its lookup keys. subHEAD_項目_Set
' fills the title and key labels from string arrays indexed by mint伝票No. Then, keyed on
' gintInDenpNo, it loads a grid layout into mrsDENP, writes two rows of column captions and
' decides which range inputs are visible and which condition combos are enabled. subHome_Key_Down
' serves lookups by tag: tags 1 to 6 open a master selection dialog and copy the chosen code and
' name into From/To boxes, while tags 81 to 84 place the calendar mclDate over a date box.
' mclDate_DateSelected then routes the picked date by the calendar's Left position, so it and
' subHome_Key_Down must agree on the same four pixel values.
Imports System.Data.OracleClient

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------------
    '   機能      : 伝票照会画面
    '----------------------------------------------------------------------------------------------------

    '//共通変数定義

    '//タイトルなど（データ抽出＆項目セット）

    Private Sub subHEAD_項目_Set()
        '----------------------------------------------------------------------------------------
        '　機能　：処理内容をスプレッドシートヘッダー(タイトル)にセット
        '　機能説明: str?()は初期処理でデータセットされている
        '----------------------------------------------------------------------------------------

        'コンボボックス・ラベル表示
        lblTITLE.Text = strタイトル(mint伝票No).TrimStart
        ' Each label reads the same position, mint伝票No, of its own array, so every array must hold
        ' an entry for that index; TrimStart drops only leading spaces.
        lblSDate.Text = str処理日付(mint伝票No).TrimStart
        lblDDate.Text = str伝票日付(mint伝票No).TrimStart
        lblTENPO.Text = str店舗(mint伝票No).TrimStart
        lblCond.Text = strその他(mint伝票No).TrimStart
        lblTANTO.Text = str担当者(mint伝票No).TrimStart
        lblDENP.Text = str伝票番号(mint伝票No).TrimStart
        ' The visibility of the range rows is reset to one default before the Select Case: date
        ' range shown, HTNO range hidden, condition 1 row shown. The cases below then only hide or
        ' show what differs, and no state is left over from an earlier call.
        txtDDate_F.Visible = True
        txtDDate_T.Visible = True
        txtHTNO_F.Visible = False
        txtHTNO_T.Visible = False
        lblDDate.Visible = True
        txtDDate_F.Visible = True
        Label2.Visible = True
        txtDDate_T.Visible = True

        lblCond.Visible = True
        txtCond1_F.Visible = True
        cboCond1_F.Visible = True
        lblCond1_F_Nm.Visible = True
        Label7.Visible = True
        txtCond1_T.Visible = True
        cboCond1_T.Visible = True
        lblCond1_T_Nm.Visible = True

        ' Shared counter for every caption loop below.
        Dim i As Integer

        'スプレッドシートヘッダー部を設定する
        Select Case Me.gintInDenpNo

            ' Every case maps captions the same way: array elements 0 to 7 go to header row 0,
            ' columns 0 to 7, and elements 8 to 13 go to row 1, columns 0 to 5 through i - 8. For
            ' example strET_08(10) lands in ColumnHeaders(2, 1). Captions are written after
            ' LoadTemplate so they sit on the layout just loaded.
            Case 32         '100：出庫伝票入力
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_HCYFL.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_08(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_08(i)
                Next
                ' Keeps the condition 1 combos enabled, then sets up the condition 1 range through
                ' subCond1_SIIRE_FT_Set; kinds 33, 37, 41 and 237 use the same pair.
                Call subCBO_Display_1()   '売上以外はすべて入力可
                Call subCond1_SIIRE_FT_Set()

            Case 33         '入庫伝票入力
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_01(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_01(i)
                Next
                Call subCBO_Display_1()   '売上以外はすべて入力可
                Call subCond1_SIIRE_FT_Set()

            ' The 売上 kind disables only the condition 1 combos through subCBO_Display_2 and calls
            ' no condition 1 setup routine. The condition 1 text boxes stay visible from the reset
            ' above.
            Case 35         '売上伝票入力
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_売上.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_02(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_02(i)
                Next
                Call subCBO_Display_2()  '売上のみ入力可


            ' 37 and 337 share template, captions and condition setup. Only 337 then rewrites
            ' ColumnHeaders(2, 1), joining two labels with 22 spaces so that both fit in one
            ' caption.
            Case 37, 337    '発注伝票入力   仕入先名を扱う
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_03(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_03(i)
                Next
                Call subCBO_Display_1()   '売上以外はすべて入力可
                Call subCond1_SIIRE_FT_Set()
                If Me.gintInDenpNo = 337 Then
                    mrsDENP.ColumnHeaders(2, 1).Caption = "仕入先" & Space(22) & "品 番"
                End If
            Case 38         '移動伝票入力
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                '【会社別チェック】
                ' 会社別 移動伝票仕入先欄：仕入先（全社） of 食品（全社）は、店舗マスタから取り出す
                '
                '　　　注：仕入先を参照しなくなったのは、移動伝票でお客様が移出先として何を指定するか？　
                '　　　　　その時に、会社・部門なら自明ですが、スーパー名なので可能性で存在する仕入先を
                '　　　　　指定することになっていることが、食品でも家庭用品でも原因です。
                '　　　　　結構店舗マスタが膨大に成るので思い切り店舗を絞らせてもらいます。
                Select Case gintIn区分
                    ' For kind 38, gintIn区分 picks both the caption array and the condition 1 setup
                    ' routine: 0 and 1 use strET_04 with the 店舗 routine, 3 uses strET_05 with the
                    ' 部門 routine, and 11 and 12 use strET_06.
                    Case 0, 1
                        For i = 0 To 7
                            mrsDENP.ColumnHeaders(i, 0).Caption = strET_04(i)
                        Next
                        For i = 8 To 13
                            mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_04(i)
                        Next
                        'フレームセット
                        Call subCond1_Tenpo_FT_Set()
                    Case 3
                        For i = 0 To 7
                            mrsDENP.ColumnHeaders(i, 0).Caption = strET_05(i)
                        Next
                        For i = 8 To 13
                            mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_05(i)
                        Next
                        'フレームセット
                        Call subCond1_Bumon_FT_Set()
                    Case 11, 12
                        For i = 0 To 7
                            mrsDENP.ColumnHeaders(i, 0).Caption = strET_06(i)
                        Next
                        For i = 8 To 13
                            mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_06(i)
                        Next
                        ' This branch covers values 11 and 12 only. 11 gets the SName9 set
                        ' and 12 gets the SName10 set.
                        If Me.gintIn区分 = 11 Then
                            'フレームセット（取消）
                            Call subCond1_SName9_FT_Set()
                        Else
                            'フレームセット（更新（確定の前に取消として起動））
                            Call subCond1_SName10_FT_Set()
                        End If
                    ' Any other 区分 reuses strET_04 but copies only elements 8 to 11, so row 1
                    ' columns 4 and 5 keep the captions the template carries. No condition 1 setup
                    ' routine runs for it.
                    Case Else
                        '200510 追加
                        For i = 0 To 7
                            mrsDENP.ColumnHeaders(i, 0).Caption = strET_04(i)
                        Next
                        For i = 8 To 11
                            mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_04(i)
                        Next
                End Select
                ' Runs after the inner selection, whatever gintIn区分 was.
                Call subCBO_Display_1()   '売上以外はすべて入力可

                '200510
            Case 39        '棚卸入力

                ' Kind 39 loads no template, so its captions are written onto the layout mrsDENP
                ' already holds. It swaps the date From/To boxes for the HTNO boxes, while
                ' lblDDate and Label2 stay visible from the reset.
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_07(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_07(i)
                Next
                txtDDate_F.Visible = False
                txtDDate_T.Visible = False
                txtHTNO_F.Visible = True
                txtHTNO_T.Visible = True

                Call subCBO_Display_2()  '売上のみ入力可

            Case 40
                '社員売上区分
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_売上.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_09(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_09(i)
                Next
                ' Hides the whole 伝票日付 row: label, From box, separator Label2 and To box; kinds
                ' 41, 72, 151 and 81 hide the same four controls.
                lblDDate.Visible = False
                txtDDate_F.Visible = False
                Label2.Visible = False
                txtDDate_T.Visible = False
                Call subCBO_Display_2()  '売上のみ入力可

            Case 41
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_10(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_10(i)
                Next
                lblDDate.Visible = False
                txtDDate_F.Visible = False
                Label2.Visible = False
                txtDDate_T.Visible = False

                ' Kind 41 also hides the whole condition 1 row, yet subCBO_Display_1 and
                ' subCond1_SIIRE_FT_Set below still act on those hidden controls.
                lblCond.Visible = False
                txtCond1_F.Visible = False
                cboCond1_F.Visible = False
                lblCond1_F_Nm.Visible = False
                Label7.Visible = False
                txtCond1_T.Visible = False
                cboCond1_T.Visible = False
                lblCond1_T_Nm.Visible = False
                Call subCBO_Display_1()
                Call subCond1_SIIRE_FT_Set()

            Case 72 '売上上代入力
                '【引数】なし
                '【戻値】なし
                '----------------------------------------------------------------------
                '*   機能：売上上代入力伝票のみの処理
                '----------------------------------------------------------------------
                'スプレッドヘッダー部タイトル
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_売上.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_12(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_12(i)
                Next
                Call subCBO_Display_2()  '売上のみ入力可
                lblDDate.Visible = False
                txtDDate_F.Visible = False
                Label2.Visible = False
                txtDDate_T.Visible = False

            Case 151 '特売控除入力
                '【引数】なし
                '【戻値】なし
                '----------------------------------------------------------------------
                '*   機能：特売控除入力伝票のみの処理
                '----------------------------------------------------------------------
                'スプレッドヘッダー部タイトル
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_売上.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_13(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_13(i)
                Next
                Call subCBO_Display_2()  '売上のみ入力可
                lblDDate.Visible = False
                txtDDate_F.Visible = False
                Label2.Visible = False
                txtDDate_T.Visible = False
                ' Like kind 41, kind 151 hides both the date row and the condition 1 row, so of
                ' the range rows only the store and 担当者 inputs remain.
                lblCond.Visible = False
                txtCond1_F.Visible = False
                cboCond1_F.Visible = False
                lblCond1_F_Nm.Visible = False
                Label7.Visible = False
                txtCond1_T.Visible = False
                cboCond1_T.Visible = False
                lblCond1_T_Nm.Visible = False

            Case 81
                '商品組替
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_14(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_14(i)
                Next

                ' The 商品組替 condition setup runs before subCBO_Display_1 enables the combos, and
                ' the date row is then hidden.
                Call subCond1_商品組替_Set()
                Call subCBO_Display_1()
                lblDDate.Visible = False
                txtDDate_F.Visible = False
                Label2.Visible = False
                txtDDate_T.Visible = False

            Case 235  '精算伝票入力
                mrsDENP.LoadTemplate("INI\FrmDENP_GET_売上.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_02(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_02(i)
                Next

                ' Kind 235 reuses the 売上 template and strET_02, the same captions as kind 35, and
                ' then replaces this one row 1 caption.
                mrsDENP.ColumnHeaders(2, 1).Caption = "商品コード"


                Call subCBO_Display_2()  '売上のみ入力可

            Case 237    '発注取消伝票入力

                mrsDENP.LoadTemplate("INI\FrmDENP_GET_通常.tbt")
                For i = 0 To 7
                    mrsDENP.ColumnHeaders(i, 0).Caption = strET_03(i)
                Next
                For i = 8 To 13
                    mrsDENP.ColumnHeaders(i - 8, 1).Caption = strET_03(i)
                Next
                ' Kind 237 takes kind 37's layout and captions, then blanks four of them: row 0
                ' column 1 and row 1 columns 1, 2 and 5.
                mrsDENP.ColumnHeaders(1, 0).Caption = ""
                mrsDENP.ColumnHeaders(1, 1).Caption = ""
                mrsDENP.ColumnHeaders(2, 1).Caption = ""
                mrsDENP.ColumnHeaders(5, 1).Caption = ""

                Call subCBO_Display_1()   '売上以外はすべて入力可
                Call subCond1_SIIRE_FT_Set()
        End Select

    End Sub

    ''' <summary>
    ''' Fills the header by running the display routines in a fixed order, the 禁止日付 lookup last; the
    ''' routine has no branching of its own.
    ''' </summary>
    Private Sub subHEAD_Disp_Main()
        '------------------------------------------------------------------
        '　機能：キー・マスター名称を表示
        '------------------------------------------------------------------
        '①区分名称を表示
        Call subHead_Disp_区分()
        '②処理日付を表示
        Call subHead_Disp_処理日付()
        '③伝票日付を表示
        Call subHead_Disp_伝票日付()
        '④店舗を表示
        Call subHead_Disp_店舗()
        '⑤その他を表示
        Call subHead_Disp_その他()
        '⑥担当者名を表示
        Call subHead_Disp_担当者()
        '⑦伝票番号を表示
        Call subHead_Disp_伝票番号()
        '⑧禁止日付(売上・仕入のLock月)を取得
        Call FncHead_Disp_禁止日付()

    End Sub

    ''' <summary>
    ''' The two routines enable the same store and 担当者 combos and differ only in cboCond1_F and
    ''' cboCond1_T, enabled here and disabled in subCBO_Display_2. Neither touches Visible.
    ''' </summary>
    Private Sub subCBO_Display_1()
        '売上伝票ではない場合
        Me.cboTenpo_F.Enabled = True
        Me.cboTenpo_T.Enabled = True
        Me.cboCond1_F.Enabled = True
        Me.cboCond1_T.Enabled = True
        Me.cboTanto_F.Enabled = True
        Me.cboTanto_T.Enabled = True
    End Sub

    Private Sub subCBO_Display_2()
        '売上伝票の場合
        Me.cboTenpo_F.Enabled = True
        Me.cboTenpo_T.Enabled = True
        Me.cboCond1_F.Enabled = False
        Me.cboCond1_T.Enabled = False
        Me.cboTanto_F.Enabled = True
        Me.cboTanto_T.Enabled = True
    End Sub

    ''' <summary>
    ''' One mfrmMASTER_GET dialog is created per call and given gobjCommDB, its connection and
    ''' gintIni会社. Both selection conditions are cleared first, so only a case below can switch one
    ''' on. Tags 81 to 84 never show the dialog, yet it is still created and disposed.
    ''' </summary>
    Private Sub subHome_Key_Down(ByVal intTag As Integer)

        '領域の現在位置へのポインタセット
        Dim objFrmMST_GET As New frmMASTER_GET.mfrmMASTER_GET
        With objFrmMST_GET

            'マスター　共通項目の設定
            .mobjCmn = gobjCommDB '共通クラスの設定
            .mcnnMate = gobjCommDB.mcnnMate 'コネクション

            .mblnInCond1_Flag = False   '選択条件1の有無
            .mstrInCond1_Name = ""      '選択条件1の表題
            .mlngInCond1_From = 0       '選択条件1の最小値
            .mlngInCond1_To = 0         '選択条件1の最大値
            .mblnInCond2_Flag = False   '選択条件2の有無
            .mstrInCond2_Name = ""      '選択条件2の表題
            .mlngInCond2_From = 0       '選択条件2の最小値
            .mlngInCond2_To = 0         '選択条件2の最大値
            .mintInKaisya = gintIni会社   '会社コード
            ' This sets the form's own field, not the dialog's, since it has no leading dot, and
            ' it is set for every tag.
            mblnChk_Cancel = True

            Select Case intTag '/////////////////////////////////////
                Case 1
                    '店舗(開始)
                    .mintInMaster = 3
                    .ShowDialog()

                    If .mblnOutFlag = True Then

                        ' "####0" writes at least one digit, so a returned code of 0 shows as "0".
                        ' Picking a start store also copies the code and name into the end fields,
                        ' giving a one-store range that tag 2 can widen.
                        txtTenpo_F.Text = Format(.mlngOutCD, "####0")
                        Me.lblTENPO_F_Nm.Text = .mstrOutNM

                        txtTenpo_T.Text = txtTenpo_F.Text
                        Me.lblTENPO_T_Nm.Text = Me.lblTENPO_F_Nm.Text

                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 2
                    '店舗(終了)
                    .mintInMaster = 3
                    .ShowDialog()

                    If .mblnOutFlag = True Then

                        ' The end lookup writes only the end fields and leaves the start fields as
                        ' they were.
                        txtTenpo_T.Text = Format(.mlngOutCD, "####0")
                        Me.lblTENPO_T_Nm.Text = .mstrOutNM
                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 3
                    '選択条件1(開始)
                    Select Case mint伝票No
                        ' The master searched for condition 1 follows mint伝票No, the same index
                        ' used for the header arrays. 0 and 2 share one master, 4 adds a 分類
                        ' condition from 0 to 9999, and 5 and 6 use master 13 with sub 9 or 10 and
                        ' a code range of up to ten digits. For any other mint伝票No no master is
                        ' set here.
                        Case 0, 2
                            .mintInMaster = 8
                        Case 1
                            .mintInMaster = 22
                        Case 3
                            .mintInMaster = 3
                        Case 4
                            .mintInMaster = 5
                            .mblnInCond1_Flag = True   '選択条件1の有無
                            .mstrInCond1_Name = "分類:"      '選択条件1の表題
                            .mlngInCond1_From = 0      '選択条件1の最小値
                            .mlngInCond1_To = 9999     '選択条件1の最大値
                        Case 5
                            .mintInMaster = 13
                            .mintInMasterSub = 9
                            .mlngInCond1_From = 0      '選択条件1の最小値
                            .mlngInCond1_To = 9999999999   '選択条件1の最大値
                        Case 6
                            .mintInMaster = 13
                            .mintInMasterSub = 10
                            .mlngInCond1_From = 0      '選択条件1の最小値
                            .mlngInCond1_To = 9999999999   '選択条件1の最大値

                    End Select
                    .ShowDialog()
                    If .mblnOutFlag = True Then
                        ' "############0" writes the code without grouping and with at least one
                        ' digit; as with stores, the start choice is copied to the end fields.
                        txtCond1_F.Text = Format(.mlngOutCD, "############0")
                        Me.lblCond1_F_Nm.Text = .mstrOutNM

                        txtCond1_T.Text = Me.txtCond1_F.Text
                        Me.lblCond1_T_Nm.Text = Me.lblCond1_F_Nm.Text

                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 4
                    '選択条件1(終了)
                    Select Case mint伝票No
                        ' Same mapping as tag 3; the two lists must stay in step so that start and
                        ' end search the same master.
                        Case 0, 2
                            .mintInMaster = 8
                        Case 1
                            .mintInMaster = 22
                        Case 3
                            .mintInMaster = 3
                        Case 4
                            .mintInMaster = 5
                            .mblnInCond1_Flag = True  '選択条件1の有無
                            .mstrInCond1_Name = "分類:"   '選択条件1の表題
                            .mlngInCond1_From = 0    '選択条件1の最小値
                            .mlngInCond1_To = 9999   '選択条件1の最大値
                        Case 5
                            .mintInMaster = 13
                            .mintInMasterSub = 9
                            .mlngInCond1_From = 0      '選択条件1の最小値
                            .mlngInCond1_To = 9999999999   '選択条件1の最大値
                        Case 6
                            .mintInMaster = 13
                            .mintInMasterSub = 10
                            .mlngInCond1_From = 0      '選択条件1の最小値
                            .mlngInCond1_To = 9999999999   '選択条件1の最大値

                    End Select
                    .ShowDialog()
                    If .mblnOutFlag = True Then
                        txtCond1_T.Text = Format(.mlngOutCD, "############0")
                        Me.lblCond1_T_Nm.Text = .mstrOutNM
                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 5
                    '担当者(開始)
                    .mintInMaster = 14
                    .ShowDialog()
                    If .mblnOutFlag = True Then
                        ' 担当者 follows the store pattern: the start pick also fills the end fields,
                        ' and tag 6 sets only the end.
                        txtTANTO_F.Text = Format(.mlngOutCD, "############0")
                        Me.lblTANTO_F_Nm.Text = .mstrOutNM
                        txtTANTO_T.Text = txtTANTO_F.Text
                        Me.lblTANTO_T_Nm.Text = Me.lblTANTO_F_Nm.Text
                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 6
                    '担当者(終了)
                    .mintInMaster = 14
                    .ShowDialog()
                    If .mblnOutFlag = True Then
                        txtTANTO_T.Text = Format(.mlngOutCD, "############0")
                        Me.lblTANTO_T_Nm.Text = .mstrOutNM
                        '次項目へ
                        Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If

                Case 81  'a'処理日付(開始)用
                    ' Left is more than a position: mclDate_DateSelected uses it as the key, so
                    ' 304 here must match Case 304 there, and likewise 440 for tag 82.
                    Me.mclDate.Top = 4
                    Me.mclDate.Left = 304
                    ' Slashes are stripped, the digits are read with Val and reformatted as
                    ' 0000/00/00, so eight digits typed with or without slashes become a slash
                    ' date. A date typed with one-digit month and day gives only six digits, which
                    ' are zero-padded on the left and shift the parts. An empty box gives Val 0,
                    ' so "0000/00/00"; if IsDate rejects the result, gintSTART_Date in the same
                    ' format is used instead.
                    If IsDate(Format(Val(Replace(txtSDate_F.Text, "/", "")), "0000/00/00")) Then
                        txtSDate_F.Text = Format(Val(Replace(txtSDate_F.Text, "/", "")), "0000/00/00")
                    Else
                        txtSDate_F.Text = Format(gintSTART_Date, "0000/00/00")
                    End If
                    ' SelectionEnd gets the normalized text, converted to a date, so the calendar
                    ' opens on the value now shown in the box.
                    mclDate.SelectionEnd = txtSDate_F.Text
                    mclDate.Visible = True

                Case 82   'a'処理日付(終了)用
                    Me.mclDate.Top = 4
                    Me.mclDate.Left = 440
                    If IsDate(Format(Val(Replace(txtSDate_T.Text, "/", "")), "0000/00/00")) Then
                        txtSDate_T.Text = Format(Val(Replace(txtSDate_T.Text, "/", "")), "0000/00/00")
                    Else
                        txtSDate_T.Text = Format(gintSTART_Date, "0000/00/00")
                    End If
                    mclDate.SelectionEnd = txtSDate_T.Text
                    mclDate.Visible = True

                Case 83   'a'伝票日付(開始)用
                    Me.mclDate.Top = 4
                    ' 305 + 147 = 452, the key the handler's Case 452 expects for 伝票日付 start.
                    Me.mclDate.Left = 305 + 147
                    If IsDate(Format(Val(Replace(txtDDate_F.Text, "/", "")), "0000/00/00")) Then
                        txtDDate_F.Text = Format(Val(Replace(txtDDate_F.Text, "/", "")), "0000/00/00")
                    Else
                        txtDDate_F.Text = Format(gintSTART_Date, "0000/00/00")
                    End If
                    mclDate.SelectionEnd = txtDDate_F.Text
                    mclDate.Visible = True

                Case 84   'a'伝票日付(終了)用
                    Me.mclDate.Top = 4
                    ' 305 + 259 = 564, matching Case 564 in mclDate_DateSelected.
                    Me.mclDate.Left = 305 + 259
                    If IsDate(Format(Val(Replace(txtDDate_T.Text, "/", "")), "0000/00/00")) Then
                        txtDDate_T.Text = Format(Val(Replace(txtDDate_T.Text, "/", "")), "0000/00/00")
                    Else
                        txtDDate_T.Text = Format(gintSTART_Date, "0000/00/00")
                    End If
                    mclDate.SelectionEnd = txtDDate_T.Text
                    mclDate.Visible = True


            End Select
        End With
        ' The same dialog object served every lookup in this call, so it is disposed and the
        ' reference released only here, after the With block.
        objFrmMST_GET.Dispose()
        objFrmMST_GET = Nothing

    End Sub

    ''' <summary>
    ''' Hides the calendar first, then routes SelectionStart, formatted yyyy/MM/dd, by the Left
    ''' value subHome_Key_Down set: 304, 440, 452 or 564. A Left outside these four writes nothing.
    ''' Each branch focuses the filled box before SelectNextControl, which starts from
    ''' ActiveControl, so focus moves to the control after that box.
    ''' </summary>
    Private Sub mclDate_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles mclDate.DateSelected
        'カレンダーで選択された日付を表示位置に応じた項目へセット
        With mclDate
            .Visible = False
            Select Case .Left
                Case 304    '処理日付(開始)
                    txtSDate_F.Text = Format(.SelectionStart, "yyyy/MM/dd")
                    txtSDate_F.Focus()
                    '次項目へ
                    Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                Case 440    '処理日付(終了)
                    txtSDate_T.Text = Format(.SelectionStart, "yyyy/MM/dd")
                    txtSDate_T.Focus()
                    '次項目へ
                    Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                Case 452    '伝票日付(開始)
                    txtDDate_F.Text = Format(.SelectionStart, "yyyy/MM/dd")
                    txtDDate_F.Focus()
                    '次項目へ
                    Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                Case 564    '伝票日付(終了)
                    txtDDate_T.Text = Format(.SelectionStart, "yyyy/MM/dd")
                    txtDDate_T.Focus()
                    '次項目へ
                    Call Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End Select
        End With
    End Sub


End Class
