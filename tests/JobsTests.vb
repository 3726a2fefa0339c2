Imports System.Data.OracleClient
Imports System.Reflection
Imports GrapeCity.Win.ElTabelle

' The program's jobs, each run on a fresh main form (frmSK0209) as a user runs it: keys go to the
' focused control as window messages (down, character, up); the modal dialogs are driven, in order,
' from timers that find them open; a dialog open for 10 s is closed so that a broken step fails
' instead of hanging. Results are read on the screen and in the database.
Public Class JobsTests
    Implements IDisposable

    ''' <summary>
    ''' Keyboard messages; mouse messages are numbered above WM_CHAR, which Send uses to tell them
    ''' apart.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100, WM_KEYUP As Integer = &H101, WM_CHAR As Integer = &H102
    Private ReadOnly mstrDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    ''' <summary>
    ''' The settings files are read whole at construction and written back in Dispose, so a test
    ''' that changes staff or settings leaves the next test unaffected.
    ''' </summary>
    Private ReadOnly mbytMate As Byte() = IO.File.ReadAllBytes(mstrDir & "/NNS_MATE.xml")
    Private ReadOnly mbytIni As Byte() = IO.File.ReadAllBytes(mstrDir & "/INI/SK0209_発注入力.xml")
    ''' <summary>
    ''' The test's own connection, used to seed and read tables. It is separate from the connection
    ''' the program opens.
    ''' </summary>
    Private ReadOnly mcnn As New OracleConnection
    Private mfrm As frmSK0209
    ''' <summary>
    ''' Pairs of dialog title (or type name) and step. Only the head has a polling timer at any
    ''' time.
    ''' </summary>
    Private ReadOnly mqSteps As New Queue(Of Tuple(Of String, Action(Of Form)))
    Private ReadOnly mlstMsg As New List(Of String)                 ' message box texts seen
    Private ReadOnly mlstErr As New List(Of String)
    ''' <summary>
    ''' Watchdog that closes dialogs left open, so that a step which never closes its dialog fails
    ''' the test instead of hanging it.
    ''' </summary>
    Private ReadOnly mtmrDog As New Timer With {.Interval = 500}
    ''' <summary>
    ''' When each open dialog was first seen by the watchdog.
    ''' </summary>
    Private ReadOnly mdicSeen As New Dictionary(Of Form, Date)
    ''' <summary>
    ''' For each form, the control Focused last returned and that form's ActiveControl at that
    ''' moment.
    ''' </summary>
    Private ReadOnly mdicLast As New Dictionary(Of Form, Tuple(Of Control, Control))
    Private ReadOnly mlstForms As New HashSet(Of Form)             ' the dialogs the steps drove

    Public Sub New()
        Dim doc As New Xml.XmlDocument
        doc.Load(mstrDir & "/NNS_MATE.xml")
        ' The connection string is the text of the Xmlオラクル element of the settings file.
        mcnn.ConnectionString = doc.DocumentElement("Xmlオラクル").InnerText
        mcnn.Open()
        AddHandler mtmrDog.Tick, Sub()
                                     ' The main form and the frmSizeColor side window are never
                                     ' closed here. ToList copies the forms first, because closing
                                     ' one changes OpenForms during the loop.
                                     For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x IsNot mfrm AndAlso Not TypeOf x Is frmSizeColor).ToList()
                                         If Not mdicSeen.ContainsKey(f) Then mdicSeen(f) = Now
                                         ' With 500 ms ticks, a dialog is closed between 10 and
                                         ' 10.5 s after it was first seen.
                                         If (Now - mdicSeen(f)).TotalSeconds < 10 Then Continue For
                                         ' Recorded as an error, so AssertSteps fails and shows
                                         ' the dialog's title and any message text.
                                         mlstErr.Add("left open: " & f.Text & " " & MsgText(f))
                                         f.Close()
                                     Next
                                 End Sub
        mtmrDog.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The main form is closed first, then the dialogs the steps drove, then the timer and the
        ' connection.
        If mfrm IsNot Nothing AndAlso Not mfrm.IsDisposed Then mfrm.Close()
        ' dialogs the program leaves undisposed (Mono's finalizer fails on a form once shown modally);
        ' the module's shared dialogs are used again by the next test
        mlstForms.ExceptWith({gFrmMs_Get, gobjPassWord, mobjDENP_Get, gfrm店舗選択})
        ' Whatever remains in mlstForms is disposed here, after the shared dialogs were taken out.
        For Each f In mlstForms
            f.Dispose()
        Next
        mtmrDog.Dispose()
        mcnn.Close()
        ' The saved bytes are written back even when the test failed.
        IO.File.WriteAllBytes(mstrDir & "/NNS_MATE.xml", mbytMate)
        IO.File.WriteAllBytes(mstrDir & "/INI/SK0209_発注入力.xml", mbytIni)
    End Sub

#Region "driving"
    ''' <summary>
    ''' Pumps messages in 10 ms steps until cond holds or intMs passes. Without cond it only pumps
    ''' (100 ms by default); with cond it asserts the condition at the end, so a wait can fail as
    ''' "timed out".
    ''' </summary>
    Private Shared Sub Pump(Optional cond As Func(Of Boolean) = Nothing, Optional intMs As Integer = 100)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If cond IsNot Nothing AndAlso cond() Then Return
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < intMs
        If cond IsNot Nothing Then Assert.True(cond(), "timed out")
    End Sub

    ''' <summary>Starts the program's main form and waits for Timer1_Tick (masters, next slip number).</summary>
    Private Sub StartMain()
        mfrm = New frmSK0209
        mfrm.Show()
        ' The slip number box is filled when start-up is done, so up to 10 s are allowed. The
        ' extra pump lets follow-up messages settle.
        Pump(Function() mfrm.txtDenp.Text <> "", 10000)
        Pump()
    End Sub

    ''' <summary>
    ''' Depth-first: it returns a child that has the focus, descends into the child that contains
    ''' it, and returns Nothing when no control has the focus.
    ''' </summary>
    Private Shared Function FindFocus(ctl As Control) As Control
        For Each c As Control In ctl.Controls
            If c.Focused Then Return c
            If c.ContainsFocus Then Return FindFocus(c)
        Next
        Return Nothing
    End Function

    ' The control with the keyboard focus (Mono does not always carry it to frm.ActiveControl). With no window
    ' manager a form is not activated again when a dialog closes: the focus goes back as activation gives it.
    Private Function Focused(frm As Form) As Control
        Dim c = FindFocus(frm)
        ' Fallback when no control reports focus. If ActiveControl is unchanged since the last
        ' call, the control returned then is used again; otherwise the new ActiveControl is used.
        If c Is Nothing AndAlso mdicLast.ContainsKey(frm) Then
            c = If(frm.ActiveControl Is mdicLast(frm).Item2, mdicLast(frm).Item1, frm.ActiveControl)
        End If
        ' a hidden editor keeps Focused under Mono: its shown parent has the keys
        Do While c IsNot Nothing AndAlso c IsNot frm AndAlso Not (c.Visible AndAlso c.CanFocus)
            c = c.Parent
        Loop
        ' With no usable control, the keys go to the form itself.
        If c Is Nothing Then Return frm
        ' Focus is given only when neither the control nor any of its children holds it, so a
        ' focused inner editor keeps the focus.
        If Not c.Focused AndAlso FindFocus(c) Is Nothing Then c.Focus()
        ' Recorded for the next call's fallback.
        mdicLast(frm) = Tuple.Create(c, frm.ActiveControl)
        Return c
    End Function

    ' A message as the message loop hands it on: keys to the dialog keys first, then to the control
    ' (the form's KeyDown first by KeyPreview).
    Private Shared Sub Send(ctl As Control, intMsg As Integer, intW As Integer, Optional intL As Integer = 0)
        Dim m As Message = Message.Create(ctl.Handle, intMsg, New IntPtr(intW), New IntPtr(intL))
        ' Mouse messages (above WM_CHAR) skip dialog-key handling and go straight to WndProc; keys
        ' try PreProcessMessage first.
        If intMsg > WM_CHAR OrElse Not ctl.PreProcessMessage(m) Then
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {m})
        End If
        ' Handlers' posted messages run before the next message, as with a real key.
        Application.DoEvents()
    End Sub

    ' A key press as the keyboard gives it: down (the character between) and up, to the focused control.
    Private Sub Press(frm As Form, k As Keys, Optional c As Char = Nothing)
        ' The focused control is found again before each message, because key-down may move the
        ' focus or open and close a dialog.
        Send(Focused(frm), WM_KEYDOWN, k)
        ' c defaults to Nothing (character 0), so plain keys send no WM_CHAR.
        If c <> Nothing Then Send(Focused(frm), WM_CHAR, AscW(c))
        ' No key-up when the key-down closed and disposed the form, as F1 and F12 can.
        If Not frm.IsDisposed Then Send(Focused(frm), WM_KEYUP, k)
    End Sub

    Private Sub Key(frm As Form, ParamArray keys As Keys())
        ' Each key is a full down and up press before the next one.
        Array.ForEach(keys, Sub(k) Press(frm, k))
    End Sub

    ' Shift + F(n): the bar's second page (keys 13-24)
    Private Sub ShiftKey(frm As Form, k As Keys)
        ' Shift is held as a key-down around the press, so the form's key handling sees Shift with
        ' the function key.
        Send(Focused(frm), WM_KEYDOWN, Keys.ShiftKey)
        Press(frm, k)
        Send(Focused(frm), WM_KEYUP, Keys.ShiftKey)
    End Sub

    Private Sub Type(frm As Form, strText As String)
        For Each c As Char In strText
            ' An ASCII letter or digit presses its key code, which is the upper-case character
            ' code ('a' sends Keys.A, 65, with character 97). Other characters, such as full-width
            ' ones, press Keys.None and carry the text only in WM_CHAR.
            Press(frm, If(Char.IsLetterOrDigit(c) AndAlso AscW(c) < 128, CType(AscW(Char.ToUpper(c)), Keys), Keys.None), c)
        Next
    End Sub

    ' Types each text and presses Enter after it.
    Private Sub Enter(frm As Form, ParamArray texts As String())
        ' An empty text presses Enter only, which steps past a field unchanged.
        For Each s In texts
            Type(frm, s)
            Key(frm, Keys.Enter)
        Next
    End Sub

    Private Shared Sub Click(ctl As Control, x As Integer, y As Integer)
        ' lParam holds y in the high word and x in the low word, so (3, 3) gives 3 << 16 Or 3 =
        ' 196611. wParam 1 marks the left button held on the down message.
        Send(ctl, &H201, 1, y << 16 Or x)                               ' WM_LBUTTONDOWN, UP
        Send(ctl, &H202, 0, y << 16 Or x)
    End Sub

    Private Shared Function Find(Of T As Control)(f As Form, strName As String) As T
        ' Throws when no control has the name, which fails the step.
        Return CType(f.Controls.Find(strName, True)(0), T)
    End Function

    Private Shared Function MsgText(f As Form) As String
        ' Reads the message box form's private msgbox_text field by reflection. Forms without that
        ' field give "".
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(fld Is Nothing, "", CStr(fld.GetValue(f)))
    End Function

    ''' <summary>Queues a step for the next dialog whose title (or type name) is strForm; the steps run in order.</summary>
    Private Sub OnDialog(strForm As String, act As Action(Of Form))
        mqSteps.Enqueue(Tuple.Create(strForm, act))
        ' A timer is armed only when the queue was empty. Otherwise the head's timer is already
        ' polling, and Arm moves on to the next step after each match.
        If mqSteps.Count = 1 Then Arm()
    End Sub

    ' the answer to the next message box (Yes, else OK); its text goes to mlstMsg
    Private Sub OnMsg()
        ' Message boxes are matched by their form type name, not by title.
        OnDialog("MessageBoxForm", Sub(f)
                                       mlstMsg.Add(MsgText(f).Trim())
                                       Dim btns = f.Controls.OfType(Of Button)().ToList()
                                       ' The Yes button if there is one, otherwise the first
                                       ' button (OK on a one-button box).
                                       Dim btn = If(btns.FirstOrDefault(Function(x) x.DialogResult = DialogResult.Yes), btns.First())
                                       btn.PerformClick()
                                   End Sub)
    End Sub

    ' text typed in a box of the next dialog strForm, then Enter: the password dialogs, the master search
    Private Sub OnType(strForm As String, strBox As String, strText As String)
        ' Focus goes to the named box first, since Enter types into whatever control has the
        ' focus.
        OnDialog(strForm, Sub(f)
                              Find(Of TextBox)(f, strBox).Focus()
                              Enter(f, strText)
                          End Sub)
    End Sub

    Private Sub OnPassWord(strPass As String)
        OnType("パスワード", "txtPassWord", strPass)
    End Sub

    Private Sub OnSearch(strKey As String)
        OnType("マスタ検索", "txt検索", strKey)
    End Sub

    Private Sub Arm()
        If mqSteps.Count = 0 Then Exit Sub
        ' The step is captured for this timer; the queue may grow while the timer waits.
        Dim stp = mqSteps.Peek()
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' The last visible form whose title or type name matches is
                                 ' taken, so the newest of the open dialogs is the one driven.
                                 Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(
                                     Function(x) x.Visible AndAlso (x.Text = stp.Item1 OrElse x.GetType().Name = stp.Item1))
                                 If f Is Nothing Then Exit Sub
                                 ' The timer is disposed on its first match, so each queued step
                                 ' runs once.
                                 tmr.Dispose()
                                 mlstForms.Add(f)
                                 mqSteps.Dequeue()
                                 ' The next step is armed before this one runs. A dialog this step
                                 ' opens (a message box after F12, for example) blocks the step in
                                 ' a nested loop, and the next timer must find it there.
                                 Arm()
                                 ' Lets the dialog finish showing before keys reach it.
                                 Pump()
                                 Try
                                     stp.Item2.Invoke(f)
                                 Catch ex As Exception
                                     ' Exceptions are recorded rather than thrown from the Tick
                                     ' handler, and AssertSteps reports them.
                                     mlstErr.Add(stp.Item1 & ": " & ex.ToString())
                                 End Try
                             End Sub
        tmr.Start()
    End Sub

    ' Every queued dialog came and its step ran without error.
    Private Sub AssertSteps()
        ' Pumps first so any pending tick runs before the checks.
        Pump()
        Assert.Empty(mlstErr)
        ' Listing the titles of unmatched steps shows which dialogs never came.
        Assert.Empty(mqSteps.Select(Function(s) s.Item1))
    End Sub

    Private Function Rows(SQL As String) As List(Of String)
        Dim lst As New List(Of String)
        ' Each row's values are turned to text and joined with "|", so a row with 201 and 4 reads
        ' "201|4".
        Using cmd As New OracleCommand(SQL, mcnn), dr = cmd.ExecuteReader()
            Do While dr.Read()
                lst.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr(i).ToString())))
            Loop
        End Using
        Return lst
    End Function

    Private Sub Exec(SQL As String)
        ' Statements go through the reader path too; they return no rows, so the list stays empty.
        Rows(SQL)
    End Sub

    ' A slip of today (division 1, brand 10, staff 1, remark 初回): A1001 size 2 colour 1 x6 (7 tags, shares
    ' 201:4 202:2), size 3 colour 2 x4 (5 tags).
    Private Function SavedSlip() As String
        ' The slip number comes from the sequence. strKey holds the shared key values: today,
        ' store 1, division 1, supplier 10 and the slip. The delivery dates are a week later.
        Dim strDenp = Rows("SELECT NEXTVAL('HACYU_SEQ')")(0), strKey = $"{Today:yyyyMMdd}, 1, 1, 10, {strDenp}", strND = $"{Today.AddDays(7):yyyyMMdd}"
        For Each v In {({1, 2, 1, 6, 7}), ({2, 3, 2, 4, 5})}
            Exec("INSERT INTO HACYU (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO, MGYO, TANTO, HINBAN, NAME, BUMON, JAN, SIZENO, COLONO, KOSU," &
                 $" UKIN, DKIN, UKINS, DKINS, GENKA, PRES, MAKER, NDATE, NDATE1, LABELNO, MEMO1) VALUES (1, {strKey}, {v(0)}, 1, 1, 'A1001'," &
                 $" 'オックスフォードシャツ', 1, {strDenp}0{v(0)}, {v(1)}, {v(2)}, {v(3)}, 5900, 5350, 6490, 5885, 2400, 2950, 10, {strND}, {strND}, 1, '初回')")
            ' One tag row per line carries that line's tag count.
            Exec("INSERT INTO TAGTR (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, DENPNO, SEQ, GYO, MGYO, HINBAN, JAN, KOSU, TAG_FLG, LABELNO)" &
                 $" VALUES (1, {strKey}, 33, {strDenp}, {v(0)}, 1, 'A1001', {strDenp}0{v(0)}, {v(4)}, 2, 1)")
        Next
        Exec($"INSERT INTO BUNPAI VALUES (1, 1, {Today:yyyyMMdd}, {strDenp}, 1, 201, 1, 1, 'A1001', 1, 2, {strDenp}01, 4)," &
             $" (1, 1, {Today:yyyyMMdd}, {strDenp}, 1, 202, 1, 1, 'A1001', 1, 2, {strDenp}01, 2)")
        Return strDenp
    End Function

    Private Function Mrs(intRow As Integer, strKey As String) As Cell
        Return mfrm.mrsMEISAI(intRow, strKey)
    End Function

    ' Header by keys: division 1, brand 10, staff and remark as they are, Enter on the date starts line entry.
    Private Sub NewSlipHeader()
        Enter(mfrm, "1", "10", "", "", "")
        Assert.Equal("HINBAN_CD", mfrm.mrsMEISAI.ActiveCellKey)
    End Sub
#End Region

    <Fact>
    Public Sub StartShowsStaffNextSlipNumberNewMode()
        StartMain()
        Assert.Equal({"1", "山田太郎"}, {mfrm.CntHP.mcntHP_NAME(8), mfrm.CntHP.mcntHP_NAME(9)})
        Assert.Equal("[ 新規処理 ]", mfrm.lbl処理区分.Text)
        ' The shown next slip number equals the sequence's LAST_VALUE, read as a one-row list.
        Assert.Equal(Rows("SELECT LAST_VALUE FROM HACYU_SEQ"), {mfrm.txtDenp.Text})
        Assert.False(mfrm.txtDenp.Enabled)
        Assert.Equal({"1", "山田太郎", Today.ToString("yyyy/MM/dd")}, {mfrm.txtTanto.Text, mfrm.lblTantoNM.Text, mfrm.txtSDate.Text})
        Assert.Equal(3, mfrm.cboSiire.Items.Count)
        Assert.True(mfrm.txtTenpo.Focused)
        AssertSteps()
    End Sub

    <Fact>
    Public Sub HeaderByCodeSearchComboAndCalendarAndItsRefusals()
        StartMain()
        ' Four Enters pass division, brand, staff and remark and put the cursor on the date.
        Enter(mfrm, "", "", "", "")
        Press(mfrm, Keys.Back, ChrW(8))                                 ' no date: Enter on the date refuses
        ' A dialog's step is queued before the key that opens it, because that key does not return
        ' until the dialog has closed.
        OnMsg()
        Key(mfrm, Keys.Enter)
        Assert.Same(mfrm.txtSDate, mfrm.ActiveControl)
        OnDialog("日付選択", Sub(f) Key(f, Keys.Right, Keys.Enter))       ' the calendar: the next day
        ' Home on the date opens the calendar, where Right then Enter picks the next day.
        Key(mfrm, Keys.Home)
        AssertSteps()
        Dim dtm = Today.AddDays(1)
        Assert.Equal(dtm.ToString("yyyy/MM/dd"), mfrm.txtSDate.Text)
        mfrm.txtTenpo.Focus()
        Enter(mfrm, "9")                                                ' unknown division
        Assert.Equal("未登録", mfrm.lblTenpoNM.Text)
        ' Home on the brand opens the master search. The full-width "Ｂ" is expected to find brand
        ' 20, which shows 内税, and the cursor moves on to staff.
        OnSearch("Ｂ")                                                  ' brand by Home + search
        Key(mfrm, Keys.Home)
        AssertSteps()
        Assert.Equal({"20", "ブランドＢ", "内税"}, {mfrm.txtSiire.Text, mfrm.lblSiireNM.Text, mfrm.lblSOUGAKU.Text})
        Assert.Same(mfrm.txtTanto, mfrm.ActiveControl)
        OnSearch("3")                                                   ' staff by a click on its label
        Click(mfrm.lblTantoCD, 3, 3)
        AssertSteps()
        Assert.Equal({"3", "鈴木一郎"}, {mfrm.txtTanto.Text, mfrm.lblTantoNM.Text})
        Assert.Same(mfrm.txtBiko, mfrm.ActiveControl)
        Enter(mfrm, "")
        OnMsg()
        ' Enter on the date is refused while division 9 is unknown; this is the second expected
        ' message.
        Key(mfrm, Keys.Enter)                                           ' division 9 unknown
        mfrm.cboTenpo.SelectedIndex = 0                                 ' division picked in the combo's list
        ' Setting SelectedIndex does not raise SelectionChangeCommitted, so the protected raiser
        ' is called by reflection, as a user's pick would call it.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mfrm.cboTenpo, {EventArgs.Empty})
        Assert.Equal({"1", "本部"}, {mfrm.txtTenpo.Text, mfrm.lblTenpoNM.Text})
        ' A row with the shown slip number makes the next Enter on the date meet an existing slip.
        ' The row is deleted before any later check.
        Exec($"INSERT INTO HACYU (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO) VALUES (1, {dtm:yyyyMMdd}, 1, 1, 20, {mfrm.txtDenp.Text}, 1)")
        Try
            mfrm.txtSDate.Focus()
            OnMsg()
            Key(mfrm, Keys.Enter)                                       ' the slip number is used
        Finally
            Exec($"DELETE FROM HACYU WHERE DENP = {mfrm.txtDenp.Text}")
        End Try
        ' The refusal left no line; the following Enter starts the first line and locks division
        ' and brand.
        Assert.Equal(0, mfrm.mrsMEISAI.MaxMRows)
        Key(mfrm, Keys.Enter)
        Assert.Equal(1, mfrm.mrsMEISAI.MaxMRows)
        Assert.False(mfrm.txtTenpo.Enabled Or mfrm.txtSiire.Enabled)
        AssertSteps()
        ' The three refusals come in the order their keys were pressed.
        Assert.Equal({"処理日の入力がありません", "仕入事業部の登録がありません", "既にこの伝票はあります。 処理を中止します。"}, mlstMsg)
    End Sub

    <Fact>
    Public Sub NewSlipSavedWithItsLinesAndNextNumberShown()
        StartMain()
        Dim strDenp = mfrm.txtDenp.Text
        NewSlipHeader()
        Enter(mfrm, "A1001")
        ' A1001 is in the master: its name, 上代 5900 and PRES 100 are filled in, and the cursor
        ' stops at HINBAN_INFO.
        Assert.Equal({"オックスフォードシャツ", "5900", "100", "HINBAN_INFO"}, {Mrs(0, "HINBAN_NM").Text, Mrs(0, "UKIN").Text, Mrs(0, "PRES").Text, mfrm.mrsMEISAI.ActiveCellKey})
        ' Enter on HINBAN_INFO opens 品番情報, which F12 closes.
        OnDialog("品番情報", Sub(f) Key(f, Keys.F12))
        Key(mfrm, Keys.Enter)
        Assert.Equal("NDATE1", mfrm.mrsMEISAI.ActiveCellKey)
        OnMsg()
        Enter(mfrm, Today.AddDays(-1).ToString("yyyyMMdd"))            ' before the order date: refused
        ' NDATE1 is set 5 days on and NDATE 10 days on. With 上代 5900 and a rate of 50, 下代 and 原価
        ' become 2950; the line has 10 pieces.
        Enter(mfrm, Today.AddDays(5).ToString("yyyyMMdd"), Today.AddDays(10).ToString("yyyyMMdd"), "", "50", "", "", "", "10")   ' 下代率 50%
        Assert.Equal("MEISAI", mfrm.mrsMEISAI.ActiveCellKey)
        OnDialog("frm発注明細", Sub(f)
                                  ' Size 2, colour 1, 6 pieces; Left twice returns to the size
                                  ' column of the next row, which gets size 3, colour 2, 4 pieces.
                                  ' 6 + 4 = 10, the line's quantity.
                                  Type(f, "2") : Key(f, Keys.Tab) : Type(f, "1") : Key(f, Keys.Tab) : Enter(f, "6")
                                  Key(f, Keys.Left, Keys.Left)
                                  Type(f, "3") : Key(f, Keys.Tab) : Type(f, "2") : Key(f, Keys.Tab) : Enter(f, "4")
                                  Key(f, Keys.F12)
                              End Sub)
        Key(mfrm, Keys.Enter)
        OnMsg()
        OnMsg()
        Enter(mfrm, "Ａ１", "A1001", "A1002")                          ' full-width, the same item again: refused
        ' The totals are 10 pieces: 10 x 2950 = 29,500 and 10 x 5900 = 59,000.
        Assert.Equal({"2950", "2950", "0", "10", "29,500", "59,000"}, {Mrs(0, "DKIN").Text, Mrs(0, "GENKA").Text, Mrs(0, "PRES").Text, mfrm.lblTkosu.Text, mfrm.lblTDkei.Text, mfrm.lblTUkei.Text})
        OnMsg()
        Key(mfrm, Keys.F12)
        AssertSteps()
        Assert.Equal({"発注日付より以前の入力は出来ません", "全角文字は使用出来ません。", "既に同じ品番コードが 1行目に在ります。", "新規登録処理　を実行してもいよろしいですか？"}, mlstMsg)
        Assert.Contains("伝票番号 :   " & strDenp & " を新規登録しました。", mfrm.CntFP.mcntFPstrMsg)
        Assert.Equal((CInt(strDenp) + 1).ToString(), mfrm.txtDenp.Text)
        Assert.Equal(0, mfrm.mrsMEISAI.MaxMRows)
        ' NDATE, NDATE1, DKIN 2950, DKINS 3245 (2950 with 10% added), GENKA 2950 and PRES 0 are
        ' the same on both rows.
        Dim strD = $"{Today.AddDays(10):yyyyMMdd}|{Today.AddDays(5):yyyyMMdd}|2950|3245|2950|0"
        Assert.Equal({"A1001|1|2|1|6|7|" & strD, "A1001|1|3|2|4|5|" & strD}, Rows("SELECT H.HINBAN, H.MGYO, H.SIZENO, H.COLONO, H.KOSU::INT, T.KOSU::INT," &
                     $" H.NDATE, H.NDATE1, H.DKIN::INT, H.DKINS::INT, H.GENKA, H.PRES FROM HACYU H JOIN TAGTR T ON T.DENP = H.DENP AND T.GYO = H.GYO" &
                     $" WHERE H.DENP = {strDenp} ORDER BY H.GYO"))
    End Sub

    ' A brand that takes prices with tax (内税): 上代 and 下代率 typed with tax, the prices without tax follow.
    <Fact>
    Public Sub PricesOfAnInTaxBrandTypedWithTax()
        StartMain()
        ' Brand 20 takes prices with tax. B2001's 上代 is shown with tax: 9800 x 1.1 = 10780.
        Enter(mfrm, "1", "20", "", "", "", "B2001")
        ' Tab passes HINBAN_INFO without opening 品番情報, and the two Enters pass the dates.
        Key(mfrm, Keys.Tab)
        Enter(mfrm, "", "")
        Assert.Equal({"UKIN", "10780"}, {mfrm.mrsMEISAI.ActiveCellKey, Mrs(0, "UKIN").Text})   ' 9800 with 10%
        Enter(mfrm, "11000", "50")
        Assert.Equal({"11000", "5500", "5500"}, {Mrs(0, "UKIN").Text, Mrs(0, "DKIN").Text, Mrs(0, "GENKA").Text})
        ' The line keeps the prices without tax: 11000 / 1.1 = 10000 and 5500 / 1.1 = 5000.
        Assert.Equal({10000D, 5000D}, {gudtMeisai(1).decUKIN, gudtMeisai(1).decDKIN})
    End Sub

    <Fact>
    Public Sub ItemInfoOfAnUnknownItemCheckedAndWrittenToTheLine()
        StartMain()
        NewSlipHeader()
        ' An item missing from the master asks for an item type and a name, and its info button
        ' turns red until 品番情報 is filled in.
        Enter(mfrm, "Z9001", "1", "新型シャツ")                         ' not in the master: item type 1 and a name typed
        Assert.Equal("HINBAN_INFO", mfrm.mrsMEISAI.ActiveCellKey)
        Assert.Equal(Color.Red, CType(Mrs(0, "HINBAN_INFO").Editor, Editors.ButtonEditor).ForeColor)
        Dim lstWidth As New List(Of Integer)
        OnDialog("品番情報", Sub(f)
                             Assert.Equal({"Z9001", "新型シャツ"}, {Find(Of Label)(f, "lbl品番").Text, Find(Of Label)(f, "lbl品番名称").Text})
                             For Each strCbo In {"cbo季節", "cbo買取委託", "cbo詳細1", "cbo品番区分", "cboタグ種別"}   ' a pick from each list: as wide as before
                                 Dim cbo = Find(Of ComboBox)(f, strCbo)
                                 lstWidth.Add(cbo.Width)
                                 cbo.SelectedIndex = 0
                                 ' A user's pick raises these three in order. The widths before
                                 ' and after each pick are stored in pairs, and the test checks
                                 ' that every pair is equal.
                                 For Each strOn In {"OnDropDown", "OnSelectionChangeCommitted", "OnDropDownClosed"}
                                     GetType(ComboBox).GetMethod(strOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbo, {EventArgs.Empty})
                                 Next
                                 lstWidth.Add(cbo.Width)
                             Next
                             Find(Of TextBox)(f, "txt季節").Text = "9"                ' no such season
                             ' Season 9 makes F12 refused with a message, and the dialog stays up.
                             Key(f, Keys.F12)
                         End Sub)
        OnMsg()
        ' The second step fills every box with valid codes and presses 設定.
        OnDialog("品番情報", Sub(f)
                             For Each kv In {"txt季節=2", "txt買取委託=1", "txt詳細1=2", "txt詳細2=1", "txt詳細3=2", "txt詳細4=1", "txt詳細5=2", "txt詳細6=1", "txt品番区分=2", "txtタグ種別=3"}
                                 Find(Of TextBox)(f, kv.Split("="c)(0)).Text = kv.Split("="c)(1)
                             Next
                             Find(Of Button)(f, "btn設定").PerformClick()
                         End Sub)
        Key(mfrm, Keys.Enter)
        AssertSteps()
        Assert.Equal({"正しくない設定値の項目があります"}, mlstMsg)
        Assert.Equal(lstWidth.Where(Function(w, i) i Mod 2 = 0), lstWidth.Where(Function(w, i) i Mod 2 = 1))
        With gudtMeisai(1)
            ' 品番区分 2 is expected to give intHINKUBN1 201 and intHINKUBN2 2.
            Assert.Equal({2, 1, 2, 1, 2, 1, 2, 1, 201, 2, 3}, {.intKISETU, .intITAK, .intKIKAKCD1, .intKIKAKCD2, .intKIKAKCD3, .intKIKAKCD4, .intKIKAKCD5, .intKIKAKCD6, .intHINKUBN1, .intHINKUBN2, .intLABELNO})
        End With
        Assert.Equal(Color.Blue, CType(Mrs(0, "HINBAN_INFO").Editor, Editors.ButtonEditor).ForeColor)
        Assert.Equal("NDATE1", mfrm.mrsMEISAI.ActiveCellKey)
    End Sub

    ' A line of an item in the master, past 品番情報, no dates, quantity strKosu: the cursor on 明細.
    Private Sub LineToDetail(strHinban As String, strKosu As String)
        ' Tab passes HINBAN_INFO. The eight Enters pass seven fields unchanged and put strKosu
        ' into the quantity.
        Enter(mfrm, strHinban)
        Key(mfrm, Keys.Tab)
        Enter(mfrm, "", "", "", "", "", "", "", strKosu)
        Assert.Equal("MEISAI", mfrm.mrsMEISAI.ActiveCellKey)
    End Sub

    <Fact>
    Public Sub SizeColourLinesRemainderDeletedLineAndSideWindow()
        ' An old order of company 8 holds A1002 with size 4 and colour 5. The side window is
        ' expected to list exactly that size and that colour.
        Exec("INSERT INTO HACYU (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO, HINBAN, SIZENO, COLONO) VALUES (8, 20200101, 1, 1, 10, 1, 1, 'A1002', 4, 5)")
        Try
            StartMain()
            NewSlipHeader()
            LineToDetail("A1002", "5")
            Dim lstSide As New List(Of String), lstRest As New List(Of String)
            OnDialog("frm発注明細", Sub(f)
                                      Dim side = Application.OpenForms.OfType(Of frmSizeColor).Single()
                                      lstSide.AddRange(side.lstSIZE.Items.Cast(Of String).Concat(side.lsbCOLOR.Items.Cast(Of String)))
                                      Dim sheet = Find(Of MultiRowSheet)(f, "mrsSubMEISAI")
                                      Dim lbl = Find(Of Label)(f, "lbl発注残数")
                                      ' The remainder label starts at the line's 5 pieces.
                                      lstRest.Add(lbl.Text)
                                      Type(f, "1") : Key(f, Keys.Tab) : Type(f, "3") : Key(f, Keys.Tab) : Enter(f, "3")
                                      lstRest.Add(lbl.Text)
                                      Key(f, Keys.Left, Keys.Left)
                                      Type(f, "2") : Key(f, Keys.Tab) : Type(f, "1") : Key(f, Keys.Tab) : Enter(f, "2")
                                      lstRest.Add(lbl.Text)
                                      ' The row height is taken as the font height plus 6, so the
                                      ' y value is the middle of the first data row, and x 5 falls
                                      ' in its row header.
                                      Dim h = sheet.Font.Height + 6
                                      Click(sheet, 5, h + h \ 2)                          ' row header of line 1: deleted
                                      lstRest.Add(lbl.Text)
                                      Key(f, Keys.F12)                                    ' refused
                                      Click(sheet, 5, h + h \ 2)
                                      lstRest.Add(lbl.Text)
                                      Key(f, Keys.F12)
                                  End Sub)
            OnMsg()
            Key(mfrm, Keys.Enter)
            AssertSteps()
            Assert.Equal({"   4 : XL", "   5 : グレー"}, lstSide)
            Assert.Equal({"5", "2", "0", "3", "0"}, lstRest)
            Assert.Equal({"発注残数が ゼロではありません。 発注個数を確認して下さい。"}, mlstMsg)
            ' The kept rows are size 1/colour 3 with 3 pieces and 4 tags, and size 2/colour 1 with
            ' 2 pieces and 3 tags.
            Assert.Equal({"1|3|3|4", "2|1|2|3"}, glstMrsSub(1).Select(Function(m) $"{m.intSIZENO}|{m.intCOLONO}|{m.decKOSU:0}|{m.decTAG:0}"))
            Assert.Equal(5D, gudtMeisai(1).decKOSU)
            ' Leaving the detail appends an empty second line.
            Assert.Equal(2, mfrm.mrsMEISAI.MaxMRows)
        Finally
            Exec("DELETE FROM HACYU WHERE KAISYA = 8")
        End Try
    End Sub

    <Fact>
    Public Sub ColourSearchByName()
        StartMain()
        NewSlipHeader()
        LineToDetail("A1002", "1")
        Dim lstColour As New List(Of String)
        OnDialog("frm発注明細", Sub(f)
                                  ' Home on the colour column searches colour names starting with
                                  ' the typed "ネイ" and leaves only ネイビー in the list. F1 closes the
                                  ' dialog.
                                  Type(f, "1") : Key(f, Keys.Tab) : Type(f, "ネイ") : Key(f, Keys.Home)
                                  Dim sheet = Find(Of MultiRowSheet)(f, "mrsSubMEISAI")
                                  lstColour.AddRange(CType(sheet(0, "COLOR").Editor, Editors.ComboBoxEditor).Items.Cast(Of Object).Select(Function(o) o.ToString()))
                                  Key(f, Keys.F1)
                              End Sub)
        Key(mfrm, Keys.Enter)
        AssertSteps()
        Assert.Equal({"   3 : ネイビー"}, lstColour)
    End Sub

    <Fact>
    Public Sub DistributionToSelectedStoresSavedWithTheSlip()
        StartMain()
        Dim strDenp = mfrm.txtDenp.Text
        Enter(mfrm, "1", "10", "", "")
        OnDialog("分配店舗", Sub(f)
                             Find(Of CheckedListBox)(f, "lstGroup").SetItemChecked(1, True)   ' 関西: 201, 202
                             Find(Of Button)(f, "btnOK").PerformClick()
                         End Sub)
        ' The button opens the store selection, which is queued just above; the button then shows
        ' the number of chosen stores.
        mfrm.btn分配.PerformClick()
        AssertSteps()
        Assert.Equal("2 件", mfrm.btn分配.Text)
        Key(mfrm, Keys.Enter)
        LineToDetail("A1001", "6")
        Dim lstTenpo As New List(Of String)
        OnDialog("frm発注明細", Sub(f)
                                  Dim sheet = Find(Of MultiRowSheet)(f, "mrsSubMEISAI")
                                  lstTenpo.Add(sheet(0, "TenpoCD").Text)
                                  ' Stores chosen for the slip show on each new row as "201/202/".
                                  Type(f, "2") : Key(f, Keys.Tab) : Type(f, "1") : Key(f, Keys.Tab) : Enter(f, "3")
                                  Key(f, Keys.F3)                                         ' 中止 by F3, then by its button: the "*" row keeps the stores
                                  lstTenpo.Add(sheet(0, "TenpoCD").Text)
                                  Find(Of Button)(f, "btnCancel").PerformClick()
                                  lstTenpo.Add(sheet(0, "TenpoCD").Text)
                                  ' Size 1, colour 1, 6 pieces; two Tabs reach TENPO, where Enter
                                  ' opens the share window queued next.
                                  Type(f, "1") : Key(f, Keys.Tab) : Type(f, "1") : Key(f, Keys.Tab) : Type(f, "6") : Key(f, Keys.Tab, Keys.Tab)
                                  Key(f, Keys.Enter)                                      ' TENPO: the split
                                  lstTenpo.Add(sheet(0, "TenpoKOSU").Text)
                                  Key(f, Keys.F12)
                              End Sub)
        OnDialog("frm分配店舗", Sub(f)
                                  ' Shares 4 and 3 make 7 pieces for a 6-piece row, so F12 is
                                  ' refused with the first message; F3 restores the shares, and 4
                                  ' and 2 are accepted.
                                  Enter(f, "4", "3")                                      ' Enter on the last share: to 実行
                                  Key(f, Keys.F12)                                        ' 7 > 6: refused
                                  Key(f, Keys.F3)                                         ' shares as they were
                                  Enter(f, "4", "2")
                                  Key(f, Keys.F12)
                              End Sub)
        OnMsg()
        OnMsg()
        Key(mfrm, Keys.Enter)
        Key(mfrm, Keys.F12)
        AssertSteps()
        Assert.Equal({"201/202/", "201/202/", "201/202/", "4/2/"}, lstTenpo)
        Assert.Equal({"分配の総数が発注数量よりも多いです。", "新規登録処理　を実行してもいよろしいですか？"}, mlstMsg)
        ' The saved shares are the accepted ones: 201 gets 4, 202 gets 2.
        Assert.Equal({"201|4", "202|2"}, Rows($"SELECT OUTTENPO, KOSU::INT FROM BUNPAI WHERE DENP = {strDenp} ORDER BY OUTTENPO"))
    End Sub

    <Fact>
    Public Sub ChangeLoadsASlipByItsKeysEditedAndUpdated()
        Dim strDenp = SavedSlip()
        StartMain()
        ' Change mode asks for a password first, so that step is queued before F7.
        OnPassWord("9999")
        Key(mfrm, Keys.F7)
        AssertSteps()
        Assert.Equal({"[ 変更処理 ]", ""}, {mfrm.lbl処理区分.Text, mfrm.txtDenp.Text})
        ' Division, brand, staff, remark and date are passed, then Enter on the slip number loads
        ' the saved slip.
        Enter(mfrm, "1", "10", "", "", "", strDenp)                    ' keys, Enter on the slip number
        Assert.Equal({"A1001", "オックスフォードシャツ", "10", "10", "初回"},
                     {Mrs(0, "HINBAN_CD").Text, Mrs(0, "HINBAN_NM").Text, Mrs(0, "KOSU").Text, mfrm.lblTkosu.Text, mfrm.txtBiko.Text})
        ' The saved line's rows come back with their tags and shares; only the first row has
        ' stores.
        Assert.Equal({"2|1|6|7|201/202/|4/2/", "3|2|4|5||"},
                     glstMrsSub(1).Select(Function(m) $"{m.intSIZENO}|{m.intCOLONO}|{m.decKOSU:0}|{m.decTAG:0}|{m.strTenpoCD}|{m.strTenpoKOSU}"))
        ' Up leaves the empty line below, and six Tabs reach UKIN.
        Key(mfrm, Keys.Up, Keys.Tab, Keys.Tab, Keys.Tab, Keys.Tab, Keys.Tab, Keys.Tab)
        Assert.Equal("UKIN", mfrm.mrsMEISAI.ActiveCellKey)
        Type(mfrm, "6000")
        OnMsg()
        Key(mfrm, Keys.F12)
        AssertSteps()
        Assert.Equal({"変更登録処理　を実行してもいよろしいですか？"}, mlstMsg)
        ' Both rows of the line take the new 上代 6000, while shares and tags stay as saved.
        Assert.Equal({"1|2|6|6000", "2|3|4|6000"}, Rows($"SELECT GYO, SIZENO, KOSU::INT, UKIN::INT FROM HACYU WHERE DENP = {strDenp} AND DELDATE = 0 ORDER BY GYO"))
        Assert.Equal({"201|4", "202|2"}, Rows($"SELECT OUTTENPO, KOSU::INT FROM BUNPAI WHERE DENP = {strDenp} ORDER BY OUTTENPO"))
        Assert.Equal({"7", "5"}, Rows($"SELECT KOSU::INT FROM TAGTR WHERE DENP = {strDenp} ORDER BY GYO"))
    End Sub

    <Fact>
    Public Sub DeleteASlipFoundBySlipSearch()
        Dim strDenp = SavedSlip()
        StartMain()
        OnPassWord("9999")
        Key(mfrm, Keys.F8)
        ' F11 opens the slip search; the row whose fifth column is the saved slip number is
        ' selected and handed back with Enter.
        OnDialog("伝票検索", Sub(f)
                             Dim lvw = Find(Of ListView)(f, "lvwList")
                             lvw.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(4).Text = strDenp).Selected = True
                             Key(f, Keys.Enter)
                         End Sub)
        Key(mfrm, Keys.F11)
        AssertSteps()
        Assert.Equal({"[ 削除処理 ]", strDenp, "A1001", " F12実行で、この伝票を削除します。"},
                     {mfrm.lbl処理区分.Text, mfrm.txtDenp.Text, Mrs(0, "HINBAN_CD").Text, mfrm.CntFP.mcntFPstrMsg})
        OnMsg()
        Key(mfrm, Keys.F12)
        AssertSteps()
        Assert.Equal({"削除処理　を実行してもいよろしいですか？"}, mlstMsg)
        Assert.Contains(strDenp & " を削除しました。", mfrm.CntFP.mcntFPstrMsg)
        Assert.Equal(0, mfrm.mrsMEISAI.MaxMRows)
        ' After the delete, both HACYU rows remain with a DELDATE set, and the slip's BUNPAI and
        ' TAGTR rows are gone.
        Assert.Equal({"2|0|0"}, Rows($"SELECT COUNT(*), (SELECT COUNT(*) FROM BUNPAI WHERE DENP = {strDenp}), (SELECT COUNT(*) FROM TAGTR WHERE DENP = {strDenp})" &
                                    $" FROM HACYU WHERE DENP = {strDenp} AND DELDATE <> 0"))
    End Sub

    <Fact>
    Public Sub StaffChangeWithItsPassword()
        StartMain()
        OnSearch("2")
        ' The wrong password is refused with a message and the search opens again; "1234" then
        ' passes.
        OnPassWord("1111")                                              ' wrong: refused, searched again
        OnMsg()
        OnSearch("2")
        OnPassWord("1234")
        ShiftKey(mfrm, Keys.F1)
        AssertSteps()
        Assert.Equal({"パスワードが違います。担当者入力できません"}, mlstMsg)
        ' The header shows the new staff code padded to five digits, and glngIni担当者 holds 2.
        Assert.Equal({"00002", "佐藤花子"}, {mfrm.CntHP.mcntHP_NAME(8), mfrm.CntHP.mcntHP_NAME(9)})
        Assert.Equal(2L, glngIni担当者)
    End Sub

    <Fact>
    Public Sub ScreenSettingsSavedAndApplied()
        StartMain()
        OnPassWord("9999")
        OnDialog("frmSK0209_設定", Sub(f)
                                       ' The Use combo's second entry hides 備考, rbn5 makes the
                                       ' brand the first focus, and txtValue5 sets the brand's
                                       ' default to 20.
                                       Find(Of ComboBox)(f, "cmbUse7").SelectedIndex = 1       ' 備考 not used
                                       Find(Of RadioButton)(f, "rbn5").PerformClick()          ' first focus: the brand
                                       Find(Of TextBox)(f, "txtValue5").Text = "20"            ' brand default
                                       Key(f, Keys.F12)
                                   End Sub)
        OnMsg()
        ShiftKey(mfrm, Keys.F5)
        AssertSteps()
        Assert.Equal({"この設定に更新してもよろしいですか？"}, mlstMsg)
        Dim doc As New Xml.XmlDocument
        doc.Load(mstrDir & "/INI/SK0209_発注入力.xml")
        ' The settings are checked in the saved file as well as on the screen.
        Assert.StartsWith("備考,0000,", doc.DocumentElement("Xml備考").InnerText)
        Assert.StartsWith("ブランド,0001,0001,0006,0001,00001,      20,", doc.DocumentElement("Xml仕入先").InnerText)
        Assert.StartsWith("事業部,0001,0001,0005,0001,00000,", doc.DocumentElement("Xml店舗").InnerText)
        Assert.False(mfrm.txtBiko.Visible)
        Assert.Equal("20", mfrm.txtSiire.Text)
        Assert.True(mfrm.txtSiire.Focused)
    End Sub

    <Fact>
    Public Sub CancelNewModeAndEndWritingTheStaffBack()
        ' The staff element is rewritten as "01", so that writing "1" back on exit can be seen in
        ' the file.
        IO.File.WriteAllText(mstrDir & "/NNS_MATE.xml", IO.File.ReadAllText(mstrDir & "/NNS_MATE.xml").Replace("<Xml担当者>1<", "<Xml担当者>01<"))
        StartMain()
        Dim strDenp = mfrm.txtDenp.Text
        NewSlipHeader()
        Enter(mfrm, "A1001")
        ' F3 cancels the new slip: the lines are cleared, the same slip number is kept, and the
        ' header is unlocked.
        Key(mfrm, Keys.F3)                                              ' cancel
        Assert.Equal({"0", strDenp, "True"}, {mfrm.mrsMEISAI.MaxMRows.ToString(), mfrm.txtDenp.Text, mfrm.txtTenpo.Enabled.ToString()})
        Assert.True(mfrm.txtTenpo.Focused)
        OnPassWord("9999")
        Key(mfrm, Keys.F7)
        ' F6 returns from change mode to new mode, and the slip number shown earlier comes back.
        Key(mfrm, Keys.F6)                                              ' back to new mode
        AssertSteps()
        Assert.Equal({"[ 新規処理 ]", strDenp}, {mfrm.lbl処理区分.Text, mfrm.txtDenp.Text})
        ' F1 ends the program: the main form is disposed, and the staff is written to the settings
        ' file.
        Key(mfrm, Keys.F1)                                              ' end
        Assert.True(mfrm.IsDisposed)
        Assert.Contains("<Xml担当者>1</Xml担当者>", IO.File.ReadAllText(mstrDir & "/NNS_MATE.xml"))
    End Sub

End Class
