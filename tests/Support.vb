' Test support: one thread for every form, the test database, and the screen as a user meets it.
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports GrapeCity.Win.ElTabelle
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the test bodies one after another on one thread, which owns every window.</summary>
Friend NotInheritable Class Ui
    Private Shared ReadOnly Work As New Concurrent.BlockingCollection(Of Action)

    Shared Sub New()
        Dim worker As New Thread(Sub()
                                     For Each act As Action In Work.GetConsumingEnumerable()
                                         act()
                                     Next
                                 End Sub) With {.IsBackground = True}
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
    End Sub

    Public Shared Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             Db.Clear()
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 frm.Dispose()
                             Next
                             If Labels.Edited Then IO.File.Delete(Labels.File)
                             Labels.Edited = False
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Lets the windows handle what is queued for them.</summary>
    Public Shared Sub Pump(Optional times As Integer = 5)
        For i As Integer = 1 To times
            Application.DoEvents()
            Thread.Sleep(5)
        Next
    End Sub

    ''' <summary>
    ''' Runs an action that opens modal windows (message boxes, dialogs); each one is handed to
    ''' answer when it shows, and its caption and text are returned in order.
    ''' </summary>
    Public Shared Function Modal(act As Action, answer As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Using timer As New System.Windows.Forms.Timer With {.Interval = 30}
            AddHandler timer.Tick, Sub()
                                       For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If frm.Modal AndAlso frm.Visible AndAlso handled.Add(frm) Then
                                               seen.Add(frm.Text & ":" & MessageText(frm))
                                               answer(frm)
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            act()
            Pump()
        End Using
        Return seen
    End Function

    ''' <summary>Closes each modal window with the given result.</summary>
    Public Shared Function Modal(act As Action, Optional result As DialogResult = DialogResult.OK) As List(Of String)
        Return Modal(act, Sub(frm) frm.DialogResult = result)
    End Function

    ''' <summary>The lines that an action adds to the screen's error log of today.</summary>
    Public Shared Function Logged(act As Action) As String()
        Dim log As String = IO.Path.Combine(Application.StartupPath, "LOG", "ERR_" & Format(Date.Today, "yyyyMMdd") & ".LOG")
        Dim before As Integer = If(IO.File.Exists(log), IO.File.ReadAllLines(log).Length, 0)
        act()
        Return IO.File.ReadAllLines(log).Skip(before).ToArray()
    End Function

    ''' <summary>Raises one of a control's protected On... methods, as its window does.</summary>
    Public Shared Sub Raise(target As Control, method As String, e As EventArgs)
        Dim info As MethodInfo = target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
        info.Invoke(target, {e})
        Pump()
    End Sub

    ''' <summary>A key pressed in a dialog (its ProcessCmdKey sees it first).</summary>
    Public Shared Sub Key(dialog As Form, key As Keys)
        Dim info As MethodInfo = GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance)
        info.Invoke(dialog, {New Message(), key})
    End Sub

    Private Shared Function MessageText(frm As Form) As String
        Dim field As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(frm)))
    End Function
End Class

''' <summary>The screen's label settings file, which a test may edit; it is removed after such a test.</summary>
Friend Module Labels
    Public ReadOnly File As String = IO.Path.Combine(Application.StartupPath, "INI", "DENP_GET_伝票検索.XML")
    Public Edited As Boolean

    ''' <summary>Changes the settings as the screen reads them (the screen writes the defaults first).</summary>
    Public Sub Edit(change As Func(Of mFrmDENP_GET.XmlData, mFrmDENP_GET.XmlData))
        If Not IO.File.Exists(File) Then Call New Screen(0).Form.Close()
        Dim data As mFrmDENP_GET.XmlData
        Using reader As New IO.StreamReader(File, mFrmDENP_GET.Shift_JIS)
            data = CType(mFrmDENP_GET.serializer.Deserialize(reader), mFrmDENP_GET.XmlData)
        End Using
        Using writer As New IO.StreamWriter(File, False, mFrmDENP_GET.Shift_JIS)
            mFrmDENP_GET.serializer.Serialize(writer, change(data))
        End Using
        Edited = True
    End Sub

    ''' <summary>Entry i of a comma-separated label list set to value.</summary>
    Public Function SetEntry(list As String, i As Integer, value As String) As String
        Dim entries() As String = Split(list, ",")
        entries(i) = value
        Return Join(entries, ",")
    End Function
End Module

''' <summary>The test database: denp_get_test, emptied before each test.</summary>
Friend Module Db
    Private Const Connection As String = "Host=localhost;Database=denp_get_test;Username=denp;Password=denp"
    Private prepared As Boolean

    ''' <summary>Points the copied settings file at the test database, once.</summary>
    Private Sub Prepare()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "INI", "COMMON.XML")
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("Database=denp_get;", "Database=denp_get_test;"))
        prepared = True
    End Sub

    Public Sub Clear()
        If Not prepared Then Prepare()
        Exec("TRUNCATE TRTZT, URTZT, URTZM, SYOHN, SITZT, SITZM, IDOTZ, TNATZ, HACYU, HACFL, TENPO, SIIRE, TANTO, BUMON, SNAME, KMF, SYSTM")
    End Sub

    Public Sub Exec(sql As String, ParamArray values() As Object)
        Using cn As New NpgsqlConnection(Connection), cmd As New NpgsqlCommand(sql, cn)
            cn.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Insert("SITZT", "KAISYA", 1, "S_DATE", 20240105, ...): columns and values in pairs.</summary>
    Public Sub Insert(table As String, ParamArray pairs() As Object)
        Dim cols As New List(Of String), vals As New List(Of Object)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            cols.Add(CStr(pairs(i)))
            vals.Add(pairs(i + 1))
        Next
        Exec("INSERT INTO " & table & " (" & String.Join(",", cols) & ") VALUES (" &
             String.Join(",", Enumerable.Range(0, vals.Count).Select(Function(i) "@p" & i)) & ")", vals.ToArray())
    End Sub

    ''' <summary>A master table as the calling program hands it over in mode 1.</summary>
    Public Function Master(sql As String, ParamArray keys() As String) As DataTable
        Dim dtb As New DataTable
        Using cn As New NpgsqlConnection(Connection), cmd As New NpgsqlCommand(sql, cn)
            cn.Open()
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                dtb.Load(rdr)
            End Using
        End Using
        dtb.PrimaryKey = keys.Select(Function(k) dtb.Columns(k)).ToArray()
        Return dtb
    End Function
End Module

''' <summary>The screen as the program starts it, and the parts of it that a user touches.</summary>
Friend Class Screen
    Public ReadOnly Form As mFrmDENP_GET

    ''' <summary>
    ''' Starts the screen in mode 0, or as the dialog of a calling program (mode 1 hands over the
    ''' master tables of company 1, mode 11 lets the screen load them). The shared inputs start as
    ''' in a new process; preset sets those the caller gives.
    ''' </summary>
    Public Sub New(mode As Integer, Optional denpNo As Integer = 0, Optional preset As Action = Nothing)
        mFrmDENP_GET.gintInMode = mode
        mFrmDENP_GET.gintInDenpNo = denpNo
        mFrmDENP_GET.gintIn区分 = 0 : mFrmDENP_GET.gintIn処理日付 = 0 : mFrmDENP_GET.gintIn伝票日付 = 0
        mFrmDENP_GET.gintIn店舗 = 0 : mFrmDENP_GET.glngIn担当者 = 0 : mFrmDENP_GET.gintIn伝票番号 = 0
        mFrmDENP_GET.gintIn店舗in = 0 : mFrmDENP_GET.gintIn仕入先 = 0 : mFrmDENP_GET.gintIn部門 = 0
        mFrmDENP_GET.glngIn振替Sub = 0 : mFrmDENP_GET.glngIn顧客 = 0 : mFrmDENP_GET.gintIn棚番号 = 0
        mFrmDENP_GET.gintIn端末番号 = 0
        If mode = 1 Then
            mFrmDENP_GET.gdtbTENPO = Db.Master("SELECT CD, NM FROM TENPO WHERE KAISYA = 1", "CD")
            mFrmDENP_GET.gdtbSIIRE = Db.Master("SELECT CD, NM FROM SIIRE WHERE KAISYA = 1", "CD")
            mFrmDENP_GET.gdtbTANTO = Db.Master("SELECT CD, NM FROM TANTO WHERE KAISYA = 1", "CD")
            mFrmDENP_GET.gdtbBUMON = Db.Master("SELECT CD, NM FROM BUMON WHERE KAISYA = 1", "CD")
            mFrmDENP_GET.gdtbSNAME = Db.Master("SELECT MAIN, SUB, NM FROM SNAME WHERE KAISYA = 1", "MAIN", "SUB")
        Else
            mFrmDENP_GET.gdtbTENPO = New DataTable : mFrmDENP_GET.gdtbSIIRE = New DataTable
            mFrmDENP_GET.gdtbTANTO = New DataTable : mFrmDENP_GET.gdtbBUMON = New DataTable
            mFrmDENP_GET.gdtbSNAME = New DataTable
        End If
        If preset IsNot Nothing Then preset()
        Form = New mFrmDENP_GET
        Opening = Ui.Modal(Sub()
                               Form.Show()
                               Form.Activate()
                               Ui.Pump(10)
                           End Sub)
    End Sub

    ''' <summary>The message boxes that the start showed (a caller's search runs at once).</summary>
    Public ReadOnly Opening As List(Of String)

    Public Function Find(Of T As Control)(name As String) As T
        Return DirectCast(Form.Controls.Find(name, True).Single(), T)
    End Function

    Public Function Box(name As String) As NnsTextBox.NnsTextBox
        Return Find(Of NnsTextBox.NnsTextBox)(name)
    End Function

    Public ReadOnly Property Grid As MultiRowSheet
        Get
            Return Find(Of MultiRowSheet)("mrsDENP")
        End Get
    End Property

    Public ReadOnly Property Panel As cntFkeyPanel86.cntFkeyPanel86
        Get
            Return Find(Of cntFkeyPanel86.cntFkeyPanel86)("CntFP")
        End Get
    End Property

    Public ReadOnly Property Kinds As ComboBox
        Get
            Return Find(Of ComboBox)("cboDENP")
        End Get
    End Property

    ''' <summary>Picks a kind from the list (mode 0).</summary>
    Public Sub Pick(index As Integer)
        Kinds.Focus()
        Kinds.SelectedIndex = index
        Ui.Pump()
    End Sub

    ''' <summary>A key pressed on the screen (the form sees it first: KeyPreview), or on a control.</summary>
    Public Sub Press(key As Keys, Optional target As Control = Nothing)
        Ui.Raise(If(target, Form), "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>A mouse click on the grid, on record mrow (its first row) at x.</summary>
    Public Sub Click(mrow As Integer, x As Integer, Optional clicks As Integer = 1)
        Dim e As New MouseEventArgs(MouseButtons.Left, clicks, x, 41 + mrow * 40 + 5, 0)
        Dim sheet As MultiRowSheet = Grid
        For Each method As String In {"OnMouseDown", "OnMouseUp", If(clicks = 1, "OnMouseClick", "OnMouseDoubleClick")}
            If Not sheet.IsDisposed Then Ui.Raise(sheet, method, e)   ' a choice closes the screen
        Next
    End Sub

    ''' <summary>F11 with its messages answered; returns the message boxes it showed.</summary>
    Public Function Search(Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Return Ui.Modal(Sub() Press(Keys.F11), answer)
    End Function

    ''' <summary>Types a value into a box and leaves it for the next one, as Tab does.</summary>
    Public Function Enter(box As Control, text As String) As List(Of String)
        Return Ui.Modal(Sub()
                            box.Focus()
                            Ui.Pump()
                            box.Text = text
                            Form.SelectNextControl(box, True, True, True, True)
                            Ui.Pump()
                        End Sub)
    End Function

    Public Function Cell(mrow As Integer, key As String) As String
        Return CStr(Grid(mrow, key).Value)
    End Function

    Public ReadOnly Property Rows As Integer
        Get
            Return Grid.MaxMRows
        End Get
    End Property

    Public Shared Function Ymd(day As Date) As Integer
        Return CInt(day.ToString("yyyyMMdd"))
    End Function
End Class
