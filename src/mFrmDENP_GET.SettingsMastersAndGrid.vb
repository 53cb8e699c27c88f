' Loads the search screen's per-slip-type labels and grid headers from a Shift_JIS XML file in the
' INI folder, writing a default file first when none exists, and splits each comma list into
' arrays through subXml_To_Array. Five code-to-name lookup tables get keyed columns and are filled
' by shared master objects using the configured company code. In the grid, Enter on a button cell,
' double-click, cell-button notifications and F12 all lead to sub選択処理. It copies the chosen row's
' key columns into shared output fields, sets gblnOutFlag and closes the form.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.ElTabelle

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills Me.Xml設定 from disk, or from built-in defaults that it then saves, and always ends by
    ''' rebuilding the arrays through subXml_To_Array, so the arrays never outlive the settings
    ''' object they came from.
    ''' </summary>
    Private Sub subLOCAL_XML_Get()
        Dim objStreamReader As System.IO.StreamReader
        Dim objStreamWriter As System.IO.StreamWriter
        Dim strKEY As String
        Dim objException As Exception

        ' The path is fixed under gstrAPL_PATH, so every run of this screen on the machine shares
        ' one settings file.
        strXml_File = gstrAPL_PATH & "\INI\" & "DENP_GET_伝票検索.XML"

        If System.IO.File.Exists(strXml_File) = True Then
            ' Dir returns the matched file name. Loading is attempted only when that name is
            ' longer than one character; otherwise neither branch runs and the arrays are left as
            ' they were.
            strKEY = Dir(strXml_File, FileAttribute.Normal)
            If Len(strKEY) > 1 Then

                Try
                    objStreamReader = New System.IO.StreamReader(strXml_File, Shift_JIS)
                    ' Deserialization must come before subXml_To_Array, which reads only Me.Xml設定.
                    Me.Xml設定 = CType(serializer.Deserialize(objStreamReader), XmlData)
                    objStreamReader.Close()
                    Call subXml_To_Array()

                Catch objException
                    ' A file that can't be read is logged, closed and replaced by the defaults,
                    ' as a missing one is.
                    If objStreamReader IsNot Nothing Then objStreamReader.Close()
                    Call gobjCommDB.psbログ出力ERR(mstrPGMID, strXml_File, objException)
                    ' After the delete, the recursive call finds no file, takes the default branch
                    ' and writes a fresh file. An exception from Delete itself leaves this method,
                    ' because it is raised inside the Catch.
                    System.IO.File.Delete(strXml_File)
                    Call subLOCAL_XML_Get()
                End Try

            End If
        Else

            '        誤ってファイルが削除された場合の標準設定
            Me.Xml設定.Xmlタイトル = "発注伝票検索,売上伝票検索,仕入伝票検索,移動(店間)伝票検索,振替(部門)伝票検索,振替(マイナス)伝票検索,振替(プラス)伝票検索,棚卸伝票検索,発注ファイル検索,売掛入金伝票検索,買掛支払伝票検索,取置伝票検索,経費伝票検索,商品組替伝票検索,,0"
            ' In the default header lists, each entry's position is the slip type. Positions 0 to
            ' 13 hold 14 names, 12 being 経費 and 13 being 商品組替, followed by an empty entry and a
            ' trailing digit. subXml_To_Array reads at most positions 0 to 13.
            Me.Xml設定.Xml種別 = "発注伝票        ,売上伝票    ,仕入伝票    ,移動店間          ,振替部門          ,振替(－)              ,振替(＋)            ,棚卸伝票    ,発注ﾌｧｲﾙ        ,売掛入金        ,買掛支払        ,取置伝票    ,経費伝票    ,商品組替        ,,0"
            Me.Xml設定.Xml伝票区分 = "伝票区分 :  ,伝票区分 :  ,伝票区分 :  ,伝票区分 :        ,伝票区分 :        ,伝票区分 :            ,伝票区分 :          ,伝票区分 :  ,伝票区分 :  　　,伝票区分 :  　　,伝票区分 :      ,伝票区分 :  ,伝票区分    ,伝票区分　　　　,,0"
            Me.Xml設定.Xml処理日付 = "発注日付*:  ,売上日付*:  ,仕入日付*:  ,移動日付*:        ,振替日付*:        ,振替日付*:            ,振替日付*:          ,棚卸日付*:  ,発注日付*:  　　,伝票日付*:　　  ,伝票日付*:      ,伝票日付*:  ,伝票日付*:  ,伝票日付*       ,,0"
            Me.Xml設定.Xml伝票日付 = "納入予定日*:,伝票日付*:  ,伝票日付*:  ,伝票日付*:        ,伝票日付*:        ,伝票日付*:            ,伝票日付*:          ,端末番号*:  ,納品予定日*:　　,　　　　　　　　,                ,            ,            ,                ,,1"
            Me.Xml設定.Xml店舗 = "発注店舗*:      ,売上店舗*:  ,仕入店舗*:  ,出荷店舗*:        ,移動店舗*:        ,振替店舗*:            ,振替店舗*:          ,棚卸店舗*:  ,発注店舗*:  　　,店舗*:          ,店舗*:          ,店舗*:      ,部署*:      ,組替店舗*       ,,1"
            Me.Xml設定.Xmlその他 = "発注先*:      ,得意先*:    ,仕入先*:    ,入荷店舗*:        ,元部門*:          ,振替(－)*:            ,振替(＋)*:          ,棚番号 :    ,発注先*:    　　,得意先*:        ,支払先*:        ,得意先*:    ,            ,組替種別        ,,1"
            Me.Xml設定.Xml担当者 = "担当者*:      ,担当者*:    ,担当者*:    ,担当者*:          ,担当者*:          ,  担当者*:            ,担当者*:            ,担当者*:    ,担当者*:    　　,担当者*:        ,担当者*:        ,担当者*:    ,担当者*:    ,担当者          ,,0"
            Me.Xml設定.Xml伝票番号 = "伝票番号 :  ,伝票番号 :  ,伝票番号 :  ,伝票番号 :        ,伝票番号 :        ,伝票番号 :            ,伝票番号 :          ,伝票番号 :  ,発注連番 :  　　,伝票番号 :      ,伝票番号 :      ,伝票番号 :  ,伝票番号    ,伝票番号        ,,0"

            ' Each grid-header default splits into 17 pieces on commas, and only the first 16 are
            ' read. Position 6 holds 明細 and position 7 holds 選択, the same column numbers that
            ' mrsDENP_CellNotify routes.
            Me.Xml設定.XmlET_01 = "処理区分    ,発注日付    ,発注店舗    ,   ,発注数        ,担当者,明細,選択,伝票番号,納入予定日,発注先   ,納品数  ,納品数  ,備考,,,"
            Me.Xml設定.XmlET_02 = "処理区分    ,売上日付    ,売上店舗    ,   ,売上個数      ,担当者,明細,選択,伝票番号,伝票日付  ,得意先   ,売上金額,売上金額,備考,,,"
            Me.Xml設定.XmlET_03 = "処理区分    ,移動日付    ,仕入店舗    ,   ,仕入個数      ,担当者,明細,選択,伝票番号,伝票日付  ,仕入先   ,仕入金額,仕入金額,備考,,,"
            Me.Xml設定.XmlET_04 = "処理区分    ,移動日付    ,出荷店舗    ,   ,入荷処理日    ,担当者,明細,選択,伝票番号,伝票日付  ,入荷店舗 ,作成区分,作成区分,備考,,,"
            Me.Xml設定.XmlET_05 = "処理区分    ,振替日付    ,部門振替店舗,   ,              ,担当者,明細,選択,伝票番号,伝票日付  ,元部門   ,作成区分,作成区分,備考,,,"
            Me.Xml設定.XmlET_06 = "処理区分    ,振替日付    ,振替店舗    ,   ,              ,担当者,明細,選択,伝票番号,伝票日付  ,振替種別 ,作成区分,作成区分,備考,,,"
            Me.Xml設定.XmlET_07 = "処理区分    ,棚卸日付    ,棚卸店舗    ,   ,              ,担当者,明細,選択,伝票番号,          ,端末番号 ,        ,        ,    ,,,"
            Me.Xml設定.XmlET_08 = "処理区分    ,処理日付    ,発注商品    ,   ,発注店舗      ,担当者,　　,選択,発注番号,納入予定日,発注先   ,発注個数,発注個数,備考,,,"
            Me.Xml設定.XmlET_09 = "処理区分    ,処理日付    ,店舗　　　  ,   ,　　　　      ,担当者,明細,選択,伝票番号,          ,得意先   ,入金金額,入金金額,備考,,,"
            Me.Xml設定.XmlET_10 = "処理区分    ,処理日付    ,店舗　　　　,   ,手数料        ,担当者,明細,選択,伝票番号,　　　　　,      　 ,支払金額,支払金額,備考,,,"
            Me.Xml設定.XmlET_11 = "処理区分    ,処理日付    ,発注商品    ,   ,発注店舗      ,担当者,　　,選択,発注番号,納入予定日,発注先   ,発注個数,発注個数,備考,,,"
            Me.Xml設定.XmlET_12 = "処理区分    ,取置日付    ,取置店舗    ,   ,取置個数      ,担当者,明細,選択,伝票番号,     ,得意先   ,取置金額,取置金額,備考,,,"
            ' Because the defaults fill XmlET_13 and XmlET_14, a freshly written file turns on
            ' both gbln経費伝票 and gbln商品組替.
            Me.Xml設定.XmlET_13 = "処理区分    ,処理日付    ,処理部署    ,   ,数量　　     ,担当者,明細,選択,伝票番号,     ,　　　　 ,合計金額,経費金額,備考,,,"
            Me.Xml設定.XmlET_14 = "処理区分    ,組替日付    ,組替店舗    ,   ,　　　　     ,担当者,明細,選択,伝票番号,伝票日付　,組替種別,作成区分,作成区分,備考,,,"


            ' The arrays are built from the defaults before saving, so this run uses the same
            ' values that the next run will read back from the file.
            Call subXml_To_Array()

            ' Passing False overwrites rather than appends, so the file holds exactly one
            ' serialized settings object.
            objStreamWriter = New System.IO.StreamWriter(strXml_File, False, Shift_JIS)
            serializer.Serialize(objStreamWriter, Me.Xml設定)
            objStreamWriter.Close()

        End If

    End Sub



    ''' <summary>
    ''' Splits each comma list of Me.Xml設定 and stores trimmed pieces by index. The grid-header
    ''' strings need at least 16 pieces and the label lists at least ij + 1; a shorter list makes
    ''' strTMP(ii) throw an index error.
    ''' </summary>
    Private Sub subXml_To_Array()

        Dim ii As Integer
        Dim ij As Integer
        Dim strTMP() As String

        ' ij is the last index copied from the header lists. It stays 12 unless the 商品組替
        ' settings are present.
        ij = 12

        strTMP = Split(Me.Xml設定.XmlET_01, ",")
        For ii = 0 To 15
            strET_01(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_02, ",")
        For ii = 0 To 15
            strET_02(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_03, ",")
        For ii = 0 To 15
            strET_03(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_04, ",")
        For ii = 0 To 15
            strET_04(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_05, ",")
        For ii = 0 To 15
            strET_05(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_06, ",")
        For ii = 0 To 15
            strET_06(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_07, ",")
        For ii = 0 To 15
            strET_07(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_08, ",")
        For ii = 0 To 15
            strET_08(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_09, ",")
        For ii = 0 To 15
            strET_09(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_10, ",")
        For ii = 0 To 15
            strET_10(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_11, ",")
        For ii = 0 To 15
            strET_11(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.XmlET_12, ",")
        For ii = 0 To 15
            strET_12(ii) = strTMP(ii).TrimEnd
        Next

        ' In VB a Nothing string compares equal to "", so a file whose element is missing leaves
        ' this slip type switched off in the same way as an empty entry.
        If Me.Xml設定.XmlET_13 = "" Then
            gbln経費伝票 = False
        Else
            gbln経費伝票 = True
            ij = 12
            strTMP = Split(Me.Xml設定.XmlET_13, ",")
            For ii = 0 To 15
                strET_13(ii) = strTMP(ii).TrimEnd
            Next

        End If

        ' This check must come after the expense-slip check, so that ij = 13 wins when both
        ' entries are present. 商品組替 takes list index 13, after 経費 at 12, so it needs 経費.
        If Me.Xml設定.XmlET_14 = "" Or gbln経費伝票 = False Then
            gbln商品組替 = False
        Else
            gbln商品組替 = True
            ij = 13
            strTMP = Split(Me.Xml設定.XmlET_14, ",")
            For ii = 0 To 15
                strET_14(ii) = strTMP(ii).TrimEnd
            Next
        End If

        ' With both optional slip types on, ij is 13, so 14 titles are copied. Otherwise 13 are
        ' copied, and any later entries in the list are ignored.
        strTMP = Split(Me.Xml設定.Xmlタイトル, ",")
        For ii = 0 To ij
            strタイトル(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml種別, ",")
        For ii = 0 To ij
            str種別(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml処理日付, ",")
        For ii = 0 To ij
            str処理日付(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml伝票日付, ",")
        For ii = 0 To ij
            str伝票日付(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml店舗, ",")
        For ii = 0 To ij
            str店舗(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xmlその他, ",")
        For ii = 0 To ij
            strその他(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml担当者, ",")
        For ii = 0 To ij
            str担当者(ii) = strTMP(ii).TrimEnd
        Next

        strTMP = Split(Me.Xml設定.Xml伝票番号, ",")
        For ii = 0 To ij
            str伝票番号(ii) = strTMP(ii).TrimEnd
        Next


    End Sub



    ''' <summary>
    ''' Builds the five lookup tables in a fixed order. Each one adds columns to a shared DataTable,
    ''' so each may run only once per table, because adding an existing column name makes DataTable
    ''' throw.
    ''' </summary>
    Private Sub subMF_Index_Get()
        Call subMF_Index_Get_Tenpo()
        Call subMF_Index_Get_Siire()
        Call subMF_Index_Get_Tanto()
        Call subMF_Index_Get_Bumon()
        Call subMF_Index_Get_SName()
    End Sub

    Private Sub subMF_Index_Get_Tenpo()

        Dim aryKEY(0) As Data.DataColumn

        ' データテーブル作成
        aryKEY(0) = gdtbTENPO.Columns.Add("CD", GetType(Integer))
        gdtbTENPO.PrimaryKey = aryKEY

        gdtbTENPO.Columns.Add("NM", GetType(String))

        ' マスタデータ取得
        ' The company code is set on the shared object before the fetch.
        gobjTenpo.mintKAISYA = gintIni会社
        ' The fetch fills the table that was passed in, so the columns and key above must exist
        ' before this call.
        Call gobjTenpo.fncSQL_DataTable_Index_Get(gdtbTENPO)
    End Sub

    Private Sub subMF_Index_Get_Siire()

        Dim aryKEY(0) As Data.DataColumn

        ' データテーブル作成
        aryKEY(0) = gdtbSIIRE.Columns.Add("CD", GetType(Integer))
        gdtbSIIRE.PrimaryKey = aryKEY

        gdtbSIIRE.Columns.Add("NM", GetType(String))

        ' マスタデータ取得
        gobjSiire.mintKAISYA = gintIni会社
        Call gobjSiire.fncSQL_DataTable_Index_Get(gdtbSIIRE)
    End Sub

    Private Sub subMF_Index_Get_Tanto()

        Dim aryKEY(0) As Data.DataColumn

        ' データテーブル作成
        aryKEY(0) = gdtbTANTO.Columns.Add("CD", GetType(Long))
        gdtbTANTO.PrimaryKey = aryKEY

        gdtbTANTO.Columns.Add("NM", GetType(String))

        ' マスタデータ取得
        gobjTanto.mintKAISYA = gintIni会社
        Call gobjTanto.fncSQL_DataTable_Index_Get(gdtbTANTO)
    End Sub

    Private Sub subMF_Index_Get_Bumon()

        Dim aryKEY(0) As Data.DataColumn

        ' データテーブル作成
        aryKEY(0) = gdtbBUMON.Columns.Add("CD", GetType(Integer))
        gdtbBUMON.PrimaryKey = aryKEY

        gdtbBUMON.Columns.Add("NM", GetType(String))

        ' マスタデータ取得
        gobjBumon.mintKaisya = gintIni会社
        Call gobjBumon.fncSQL_DataTable_Index_Get(gdtbBUMON)
    End Sub

    Private Sub subMF_Index_Get_SName()

        ' A two-column key means a lookup must supply both MAIN and SUB, for example Rows.Find(New
        ' Object() {main, sub}).
        Dim aryKEY(1) As Data.DataColumn

        ' データテーブル作成
        aryKEY(0) = gdtbSNAME.Columns.Add("MAIN", GetType(Integer))
        aryKEY(1) = gdtbSNAME.Columns.Add("SUB", GetType(Long))
        gdtbSNAME.PrimaryKey = aryKEY

        gdtbSNAME.Columns.Add("NM", GetType(String))

        ' マスタデータ取得
        gobjSName.mintKaisya = gintIni会社
        Call gobjSName.fncSQL_DataTable_Index_Get(gdtbSNAME)

    End Sub


    Private Sub subMF_Index_To_DENP_Disp()
    End Sub

    ''' <summary>
    ''' Enter acts only on the two button cells, selecting or showing details for the active row.
    ''' The arrow and page keys go to the movement routines.
    ''' </summary>
    Private Sub mrsDENP_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
    Handles mrsDENP.KeyDown
        Dim intROW As Integer


        With mrsDENP
            intROW = .ActiveMRowIndex
            Select Case e.KeyCode
                Case Keys.Enter '13
                    Select Case .ActiveCellKey
                        Case "btnSELECT"
                            Call sub選択処理(intROW)

                        Case "btnMEISAI"
                            Call sub表示処理(intROW)

                        Case Else
                    End Select

                Case Keys.PageUp
                    Call subPageUp_syori()

                Case Keys.PageDown
                    Call subPageDown_syori()

                Case Keys.Up
                    Call subUp_syori()

                Case Keys.Down
                    Call subDown_syori()

                Case Keys.Left
                    Call subLeft_syori()

                Case Keys.Right
                    Call subRIGHT_syori()

                Case Else
            End Select
        End With

        ' The event is marked handled for every key, including keys with no case above.
        e.Handled = True

    End Sub

    Private Sub mrsDENP_CellClick(ByVal sender As Object, ByVal e As MClickEventArgs) _
    Handles mrsDENP.CellClick

        Dim intROW As Integer

        intROW = e.Position.MRow
        ' A single click moves the active cell to column 7 of the clicked row, the column that
        ' CellNotify and Enter treat as the select button.
        mrsDENP.ActivePosition = New MPosition(intROW, 7, 0)
    End Sub


    Private Sub mrsDENP_CellDoubleClick(ByVal sender As Object, ByVal e As MClickEventArgs) _
    Handles mrsDENP.CellDoubleClick

        Dim intROW As Integer

        intROW = e.Position.MRow
        Call sub選択処理(intROW)

    End Sub


    Private Sub mrsDENP_CellNotify(ByVal sender As Object, ByVal e As MCellNotifyEventArgs) _
    Handles mrsDENP.CellNotify

        Dim intCOL As Integer
        Dim intROW As Integer

        intCOL = e.Position.Column
        intROW = e.Position.MRow
        ' Column 6 shows details and column 7 selects. Notifications from any other column are
        ' ignored.
        Select Case intCOL
            Case 6
                Call sub表示処理(intROW)

            Case 7
                Call sub選択処理(intROW)

            Case Else
        End Select

    End Sub


    Private Sub subF12_Key_Syori()
        Dim intGYO As Integer

        With mrsDENP
            ' ActiveMRowIndex can be -1 when no row is active, and sub選択処理 returns early for that
            ' value.
            intGYO = mrsDENP.ActiveMRowIndex
            Call sub選択処理(intGYO)
        End With

    End Sub

    ''' <summary>
    ''' Hands the chosen row back through shared gintOut and glngOut fields, then closes the form.
    ''' The caller reads gblnOutFlag to learn that a row was chosen.
    ''' </summary>
    Private Sub sub選択処理(ByVal intGyo As Integer)
        Dim dtbROW As Data.DataRow

        ' -1 means no row, so nothing is returned and the form stays open.
        If intGyo = -1 Then Exit Sub

        With mrsDENP

            ' The grid row number is used directly as an index into mdtbData.Rows, so the grid
            ' rows must stay in the same order as the table. A DBNull in any column read below
            ' makes CInt or CLng throw.
            dtbROW = mdtbData.Rows(intGyo)

            ' Outside mode 1 a selection does nothing, and the form stays open.
            If gintInMode = 1 Then
                ' gintInDenpNo decides which columns are copied. Fields a case does not set keep
                ' whatever value they already held.
                Select Case gintInDenpNo

                    Case 32
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut伝票番号 = CInt(dtbROW("SEQ"))

                    Case 33
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut仕入先 = CInt(dtbROW("SIIRE"))   '得意先番号
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    Case 35
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        glngOut顧客 = CLng(dtbROW("KMF"))
                        gintOut伝票日付 = CInt(dtbROW("DDATE"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                        gintOutレジ番号 = CInt(dtbROW("REG"))
                    Case 37, 337
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut仕入先 = CInt(dtbROW("SIIRE"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票日付 = CInt(dtbROW("DDATE"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    Case 38
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票日付 = CInt(dtbROW("DDATE"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                        ' For this code the extra field depends on the combo choice: index 3
                        ' copies ATEN, 4 copies BUMON, and 5 or 6 copies FRKUBN.
                        Select Case cboDENP.SelectedIndex
                            Case 3
                                gintOut店舗in = CInt(dtbROW("ATEN"))
                            Case 4
                                gintOut部門 = CInt(dtbROW("BUMON"))
                            Case 5, 6
                                glngOut振替 = CLng(dtbROW("FRKUBN"))
                            Case Else
                        End Select

                    Case 39
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut端末番号 = CInt(dtbROW("HTNO"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))

                    Case 40
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        ' This case sets a fixed 区分 of 30 instead of reading KUBN from the row.
                        gintOut区分 = 30
                        glngOut顧客 = CLng(dtbROW("KMF"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    Case 41
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    Case 72
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        glngOut顧客 = CLng(dtbROW("KMF"))
                        ' Here the slip date is forced to 0 instead of being read, so the caller
                        ' never sees a value left over from an earlier pick.
                        gintOut伝票日付 = 0
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                        gintOutレジ番号 = CInt(dtbROW("REG"))
                    Case 151
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        ' The customer and register fields are zeroed for this code, while the
                        ' other cases copy them from the row.
                        glngOut顧客 = 0L
                        gintOut伝票日付 = 0
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                        gintOutレジ番号 = 0
                        gintOut連番 = CInt(dtbROW("SEQ"))


                    Case 81
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    Case 235
                        gintOut処理日付 = CInt(dtbROW("SDATE"))
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut伝票日付 = CInt(dtbROW("DDATE"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                        gintOutレジ番号 = CInt(dtbROW("REG"))
                    Case 237
                        gintOut店舗 = CInt(dtbROW("TENPO"))
                        gintOut区分 = CInt(dtbROW("KUBN"))
                        gintOut連番 = CInt(dtbROW("SEQ"))
                        gintOut伝票番号 = CInt(dtbROW("DENP"))
                    ' A code not listed still sets gblnOutFlag and closes the form, but it returns
                    ' no row values.
                    Case Else
                End Select

                gblnOutFlag = True

                ' Setting MaxMRows to 0 empties the grid before the form closes.
                mrsDENP.MaxMRows = 0
                Me.Close()

            End If
        End With

    End Sub


End Class
