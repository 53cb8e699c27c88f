' Example caller: does what the calling program does for the slip search's dialog modes.
' Usage: DenpGetCaller.exe kind [mode]   (kind 33, 35, 37, 38, ...; mode 1 (default) or 11)
' Mode 1 loads no master index of its own, so the caller hands over its master tables; mode 11
' loads them itself. The chosen slip's keys are printed when the dialog closes.
Imports frmDENP_GET

Module DenpGetCaller

    <STAThread>
    Sub Main(args As String())
        Dim objCommDB As New clsCommDB.mclsCommDB
        objCommDB.mstrPATH = Application.StartupPath
        If Not objCommDB.pfc共通開始(Nothing) OrElse Not objCommDB.pfcDBOpen() Then
            Console.WriteLine("settings or database not available")
            Return
        End If

        mFrmDENP_GET.gintInDenpNo = CInt(args(0))
        mFrmDENP_GET.gintInMode = If(args.Length > 1, CInt(args(1)), 1)
        If mFrmDENP_GET.gintInDenpNo = 38 Then mFrmDENP_GET.gintIn区分 = 1
        If mFrmDENP_GET.gintInMode = 1 Then
            Dim intKaisya As Integer = objCommDB.Xml初期設定.Xml会社
            Master(mFrmDENP_GET.gdtbTENPO, GetType(Integer)) : Load(New clsTENPO.mclsTENPO, objCommDB, intKaisya, mFrmDENP_GET.gdtbTENPO)
            Master(mFrmDENP_GET.gdtbSIIRE, GetType(Integer)) : Load(New clsSIIRE.mclsSIIRE, objCommDB, intKaisya, mFrmDENP_GET.gdtbSIIRE)
            Master(mFrmDENP_GET.gdtbTANTO, GetType(Long)) : Load(New clsTANTO.mclsTANTO, objCommDB, intKaisya, mFrmDENP_GET.gdtbTANTO)
            Master(mFrmDENP_GET.gdtbBUMON, GetType(Integer)) : Load(New clsBUMON.mclsBUMON, objCommDB, intKaisya, mFrmDENP_GET.gdtbBUMON)
            With mFrmDENP_GET.gdtbSNAME
                .PrimaryKey = {.Columns.Add("MAIN", GetType(Integer)), .Columns.Add("SUB", GetType(Long))}
                .Columns.Add("NM", GetType(String))
            End With
            Load(New clsSNAME.mclsSNAME, objCommDB, intKaisya, mFrmDENP_GET.gdtbSNAME)
        End If

        ' The caller's common object and open connection are handed in; the screen leaves them open.
        Dim frm As New mFrmDENP_GET
        frm.gobjCommDB = objCommDB
        frm.mcnnMate = objCommDB.mcnnMate
        frm.ShowDialog()

        Console.WriteLine("gblnOutFlag={0}", frm.gblnOutFlag)
        If frm.gblnOutFlag Then
            Console.WriteLine("区分={0} 処理日付={1} 伝票日付={2} 店舗={3} 連番={4} 伝票番号={5} 仕入先={6} 顧客={7} レジ={8} 店舗in={9} 部門={10} 振替={11} 端末={12}",
                frm.gintOut区分, frm.gintOut処理日付, frm.gintOut伝票日付, frm.gintOut店舗, frm.gintOut連番, frm.gintOut伝票番号,
                mFrmDENP_GET.gintOut仕入先, mFrmDENP_GET.glngOut顧客, mFrmDENP_GET.gintOutレジ番号, frm.gintOut店舗in,
                mFrmDENP_GET.gintOut部門, mFrmDENP_GET.glngOut振替, frm.gintOut端末番号)
        End If
        objCommDB.mcnnMate.Close()
    End Sub

    Private Sub Master(dtb As DataTable, typCD As Type)
        dtb.PrimaryKey = {dtb.Columns.Add("CD", typCD)}
        dtb.Columns.Add("NM", GetType(String))
    End Sub

    Private Sub Load(objMaster As Object, objCommDB As clsCommDB.mclsCommDB, intKaisya As Integer, dtb As DataTable)
        objMaster.mcnnMate = objCommDB.mcnnMate
        objMaster.mobjcommDB = objCommDB
        objMaster.mintKAISYA = intKaisya
        objMaster.fncSQL_DataTable_Index_Get(dtb)
    End Sub

End Module
