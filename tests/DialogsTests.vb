Imports System.Data.OracleClient

' The dialogs of frmSK0209, driven as a user would: shown modally while a timer types, ticks and presses keys.
Public Class DialogsTests

    Private Shared Function OpenCommDB() As clsCommDB.mclsCommDB
        Dim obj As New clsCommDB.mclsCommDB
        obj.mstrPATH = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        Assert.True(obj.pfc共通開始())
        Assert.True(obj.pfcDBOpen())
        Return obj
    End Function

    ' Shows the dialog modally; once it is up, the user's steps run. Returns False if the steps left it open
    ' (it is then closed a second later).
    Private Shared Function Drive(show As Action, steps As Action(Of Form)) As Boolean
        ' blnClosed stays True unless the fallback timer has to close the dialog. Steps that close
        ' it themselves make ShowDialog return first, and the timers are disposed before that
        ' fallback can fire.
        Dim blnClosed As Boolean = True
        Dim exStep As Exception = Nothing
        Dim frm As Form = Nothing
        ' ShowDialog blocks the caller, so the steps run from timer ticks inside the dialog's own
        ' message loop. This timer polls every 200 ms until a visible form is open.
        Dim tmrStep As New Timer With {.Interval = 200}
        ' Fallback timer: it is started only after the steps have run and gives them one second to
        ' close the dialog.
        Dim tmrLeft As New Timer With {.Interval = 1000}
        AddHandler tmrStep.Tick, Sub()
                                     ' The last visible open form is taken as the dialog. While
                                     ' none is visible yet, the tick returns and the timer keeps
                                     ' polling.
                                     frm = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible)
                                     If frm Is Nothing Then Return
                                     ' Stopped before the steps run, so that ticks during the
                                     ' steps' own DoEvents calls cannot start the steps a second
                                     ' time.
                                     tmrStep.Stop()
                                     Try
                                         steps(frm)
                                     Catch ex As Exception
                                         ' The exception is kept rather than thrown inside the
                                         ' Tick handler, where it would not reach the test. It is
                                         ' rethrown once ShowDialog has returned.
                                         exStep = ex
                                     End Try
                                     ' If the steps already closed the dialog, show returns and
                                     ' this timer is disposed before its first tick.
                                     tmrLeft.Start()
                                 End Sub
        AddHandler tmrLeft.Tick, Sub()
                                     tmrLeft.Stop()
                                     blnClosed = False
                                     ' frm is the form found by the step tick; the fallback closes
                                     ' only that form.
                                     frm.Close()
                                 End Sub
        tmrStep.Start()
        show()
        ' Disposing both timers after the dialog has closed keeps a pending tick from acting on a
        ' form shown later.
        tmrStep.Dispose()
        tmrLeft.Dispose()
        ' The step's exception becomes the inner exception, so its assertion message and stack are
        ' kept.
        If exStep IsNot Nothing Then Throw New Exception("step failed", exStep)
        Return blnClosed
    End Function

    Private Shared Function Find(Of T As Control)(frm As Form, strName As String) As T
        ' Searches all nested controls by name. If the name is missing, indexing the empty result
        ' throws and the step fails.
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    ' Hands a key to the control as the message loop would: dialog keys first (Enter, Esc), then the control itself.
    Private Shared Sub Send(ctl As Control, intMsg As Integer, intW As Integer)
        ' Reading ctl.Handle creates the window handle if the control has none yet.
        Dim m As Message = Message.Create(ctl.Handle, intMsg, New IntPtr(intW), IntPtr.Zero)
        ' PreProcessMessage returns True when the key was handled as a dialog key, for example
        ' Enter reaching the accept button. Otherwise the protected WndProc is called through
        ' reflection, as the control would receive the message.
        If Not ctl.PreProcessMessage(m) Then
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, New Object() {m})
        End If
        ' Lets messages posted by the key's handlers run before the next key is sent.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends key-downs only (no key-up) after giving the control focus. Each key is handled to the
    ''' end before the next is sent.
    ''' </summary>
    Private Shared Sub Press(ctl As Control, ParamArray keys As Keys())
        ctl.Focus()
        For Each k As Keys In keys
            Send(ctl, &H100, k)                                 ' WM_KEYDOWN
        Next
    End Sub

    Private Shared Sub Type(ctl As Control, strText As String)
        ctl.Focus()
        For Each c As Char In strText
            ' The character code goes as WM_CHAR, so KeyPress handlers see the typed text.
            Send(ctl, &H102, AscW(c))                           ' WM_CHAR
        Next
    End Sub

    <Fact>
    Public Sub MasterSearchListsTheRangeNarrowsAndHandsBackThePick()
        Dim cmn = OpenCommDB()
        Dim frm As New frmMASTER_GET.mfrmMASTER_GET
        frm.mcnnMate = cmn.mcnnMate
        frm.mobjCmn = cmn
        ' Master 3 for company 1, limited to codes 100 to 199. The list is expected to hold 101,
        ' 102 and 103 before any search text.
        frm.mintInMaster = 3
        frm.mintInKaisya = 1
        frm.mblnInCond1_Flag = True
        frm.mstrInCond1_Name = "店舗:"
        frm.mlngInCond1_From = 100
        frm.mlngInCond1_To = 199
        ' Filled inside the step and checked after Drive, once the dialog has closed.
        Dim lstCodes As New List(Of String)
        Assert.True(Drive(Sub() frm.ShowDialog(),
            Sub(f)
                Dim lvw = Find(Of ListView)(f, "lvwList")
                For Each itm As ListViewItem In lvw.Items : lstCodes.Add(itm.Text) : Next
                ' Setting Text directly raises TextChanged. "新" is expected to narrow the list to
                ' the single row for 102.
                Find(Of TextBox)(f, "txt検索").Text = "新"
                Assert.Equal(1, lvw.Items.Count)
                ' Enter in the search box hands back the remaining row: code 102 and its name.
                Press(Find(Of TextBox)(f, "txt検索"), Keys.Enter)
            End Sub))
        Assert.Equal({"101", "102", "103"}, lstCodes)
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(102L, frm.mlngOutCD)
        Assert.Equal("新宿店", frm.mstrOutNM)

        ' shown again for suppliers, no range: a typed code narrows by its first digits; Esc picks nothing
        frm.mintInMaster = 8
        frm.mblnInCond1_Flag = False
        ' The same dialog instance is shown again with master 8 and the range flag off. The search
        ' "2" is expected to leave only code 20.
        Dim intCount As Integer
        Assert.True(Drive(Sub() frm.ShowDialog(),
            Sub(f)
                Find(Of TextBox)(f, "txt検索").Text = "2"
                Dim lvw = Find(Of ListView)(f, "lvwList")
                intCount = lvw.Items.Count
                Assert.Equal("20", lvw.Items(0).Text)
                ' Escape closes the dialog without a pick, so mblnOutFlag stays False.
                Press(Find(Of TextBox)(f, "txt検索"), Keys.Escape)
            End Sub))
        Assert.Equal(1, intCount)
        Assert.False(frm.mblnOutFlag)
        cmn.mcnnMate.Close()
    End Sub

    ''' <summary>
    ''' Runs one statement on the test's open connection; the command is disposed after the call.
    ''' </summary>
    Private Shared Sub Exec(cmn As clsCommDB.mclsCommDB, SQL As String)
        Using cmd As New OracleCommand(SQL, cmn.mcnnMate)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub SlipSearchListsSavedSlipsByKeyAndHandsBackThePick()
        Dim cmn = OpenCommDB()
        ' company 9: slips 1 (2 lines), 2, a deleted 3 and a 区分 2 slip 4
        Exec(cmn, "DELETE FROM HACYU WHERE KAISYA = 9")
        ' The rows of company 9 are cleared first, so leftovers from an earlier failed run do not
        ' change the lists. Only staff 2 gets a name.
        Exec(cmn, "DELETE FROM TANTO WHERE KAISYA = 9")
        Exec(cmn, "INSERT INTO TANTO (KAISYA, CD, NM) VALUES (9, 2, '佐藤花子')")
        ' Rows are KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO, TANTO, KOSU and DELDATE. Slip 3
        ' has a nonzero DELDATE, and slip 4 has KUBN 2.
        Exec(cmn, "INSERT INTO HACYU (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO, TANTO, KOSU, DELDATE) VALUES " &
                  "(9, 20240501, 1, 1, 10, 1, 1, 2, 3, 0), (9, 20240501, 1, 1, 10, 1, 2, 2, 4, 0), " &
                  "(9, 20240502, 2, 1, 20, 2, 1, 1, 5, 0), (9, 20240501, 1, 1, 10, 3, 1, 2, 1, 20240503), " &
                  "(9, 20240501, 1, 2, 10, 4, 1, 2, 1, 0)")
        Try
            Dim frm As New frmSK_DENP_GET.mFrmSK_DENP_GET
            frm.mcnnMate = cmn.mcnnMate
            frm.gobjCommDB = cmn
            ' Mode 1, division (区分) 1 and company 9. The date inputs are 99999999, and the store,
            ' staff, slip and supplier filters are 0.
            frm.gintInMode = 1 : frm.gintInDenpNo = 33 : frm.gintInIKaisya = 9 : frm.gintIn区分 = 1
            frm.gintIn処理日付 = 99999999 : frm.gintIn伝票日付 = 99999999
            frm.gintIn店舗 = 0 : frm.glngIn担当者 = 0 : frm.gintIn伝票番号 = 0 : frm.gintIn仕入先 = 0
            Dim lstRows As New List(Of String)
            ' Captured by the Rows step and changed between runs, so one step can close the dialog
            ' with Escape or with Enter.
            Dim enmKey As Keys = Keys.Escape
            Dim Rows = Sub(f As Form)
                           lstRows.Clear()
                           For Each itm As ListViewItem In Find(Of ListView)(f, "lvwList").Items
                               lstRows.Add(String.Join("|", itm.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                           Next
                           ' The key goes to the list. Escape picks nothing; Enter hands back the
                           ' selected row.
                           Press(Find(Of ListView)(f, "lvwList"), enmKey)
                       End Sub
            Assert.True(Drive(Sub() frm.ShowDialog(), Rows))
            Assert.False(frm.gblnOutFlag)
            ' Only slips 2 and 1 are listed; the deleted slip 3 and the division-2 slip 4 are left
            ' out. Slip 1's two lines make one row with quantity 3 + 4 = 7, and only staff 2 shows
            ' a name from TANTO.
            Assert.Equal({"2024/05/02|2|1|20|2|1|1|5", "2024/05/01|1|1|10|1|2 佐藤花子|2|7"}, lstRows)

            ' Store 1 and supplier 10 match slip 1 alone, so a single row is listed and Enter
            ' hands back its keys.
            frm.gintIn店舗 = 1 : frm.gintIn仕入先 = 10
            enmKey = Keys.Enter
            Assert.True(Drive(Sub() frm.ShowDialog(), Rows))
            Assert.Single(lstRows)
            Assert.True(frm.gblnOutFlag)
            Assert.Equal({1, 20240501, 1, 1, 10}, {frm.gintOut区分, frm.gintOut処理日付, frm.gintOut店舗, frm.gintOut伝票番号, frm.gintOut仕入先})

            ' With store 1 and supplier 10 still set, this processing date is expected to match no
            ' slip, so the list is empty.
            frm.gintIn処理日付 = 20240502
            enmKey = Keys.Escape
            Assert.True(Drive(Sub() frm.ShowDialog(), Rows))
            Assert.Empty(lstRows)
            Assert.False(frm.gblnOutFlag)
        Finally
            ' Runs even when an assertion failed, so company 9 leaves no rows behind for other
            ' tests.
            Exec(cmn, "DELETE FROM HACYU WHERE KAISYA = 9")
            Exec(cmn, "DELETE FROM TANTO WHERE KAISYA = 9")
            cmn.mcnnMate.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StoreSelectionGroupTicksItsStoresAndOkOrCancelHandsBack()
        Dim cmn = OpenCommDB()
        Dim frm As New Frm店舗選択.mFrm店舗選択
        frm.mcnnMate = cmn.mcnnMate
        frm.gobjcommDB = cmn
        ' mstr名称 is shown as the dialog's title, as the first step checks.
        frm.mint店舗選択 = 10
        frm.mstr名称 = "分配店舗"
        ' group 2 (関西: 201, 202) ticked, then 202 unticked, OK
        Assert.True(Drive(Sub() frm.ShowDialog(),
            Sub(f)
                Assert.Equal("分配店舗", f.Text)
                ' Ticking group index 1 is expected to tick its stores at list indices 3 and 4.
                Find(Of CheckedListBox)(f, "lstGroup").SetItemChecked(1, True)
                Dim lst = Find(Of CheckedListBox)(f, "lstTenpo")
                Assert.Equal({3, 4}, lst.CheckedIndices.Cast(Of Integer))
                ' Unticking index 4 leaves only store 201 chosen. The test expects mudtTENPO_SET
                ' to hold all five stores, with only 201 marked blnTSEL.
                lst.SetItemChecked(4, False)
                Find(Of Button)(f, "btnOK").PerformClick()
            End Sub))
        Assert.True(frm.mblnOutFlag)
        Assert.Equal(5, frm.mudtTENPO_SET.Length)
        Assert.Equal({201}, frm.mudtTENPO_SET.Where(Function(t) t.blnTSEL).Select(Function(t) t.intCd))
        ' Only the second group is marked blnGSEL after OK.
        Assert.Equal({False, True}, frm.mudtGROUP_SET.Select(Function(g) g.blnGSEL))

        ' shown again: the selection is kept; group 1 ticked then unticked, group 2 unticked; cancel keeps the arrays
        Dim lstShown As New List(Of Integer)
        Assert.True(Drive(Sub() frm.ShowDialog(),
            Sub(f)
                Dim lst = Find(Of CheckedListBox)(f, "lstTenpo")
                ' Captured on showing, to check that the previous choice (index 3) was ticked
                ' again.
                lstShown.AddRange(lst.CheckedIndices.Cast(Of Integer))
                Dim grp = Find(Of CheckedListBox)(f, "lstGroup")
                grp.SetItemChecked(0, True)
                ' Group 0 ticks indices 0 to 2, and the kept index 3 stays ticked.
                Assert.Equal({0, 1, 2, 3}, lst.CheckedIndices.Cast(Of Integer))
                grp.SetItemChecked(0, False)
                grp.SetItemChecked(1, False)
                ' Unticking both groups is expected to clear every store, including the one kept
                ' from before.
                Assert.Empty(lst.CheckedIndices.Cast(Of Integer))
                ' Escape cancels. The following asserts show the arrays still hold the choice made
                ' with OK.
                Press(lst, Keys.Escape)
            End Sub))
        Assert.Equal({3}, lstShown)
        Assert.False(frm.mblnOutFlag)
        Assert.Equal({201}, frm.mudtTENPO_SET.Where(Function(t) t.blnTSEL).Select(Function(t) t.intCd))
        cmn.mcnnMate.Close()
    End Sub

    Private Shared Sub TypePassWord(f As Form, strText As String)
        ' Each character goes as WM_CHAR before Enter. The dialog is expected to keep digits only:
        ' "12a34" gives 1234.
        Type(Find(Of TextBox)(f, "txtPassWord"), strText)
        Press(Find(Of TextBox)(f, "txtPassWord"), Keys.Enter)
    End Sub

    <Fact>
    Public Sub PassWordEntryHandsBackTheNumberTyped()
        Dim frm As New cls共通.mFrmPassWord
        Assert.True(Drive(Sub() frm.ShowDialog(), Sub(f) TypePassWord(f, "12a34")))
        Assert.Equal(1234, frm.mintPassWord)
        Assert.True(Drive(Sub() frm.ShowDialog(), Sub(f) Press(Find(Of TextBox)(f, "txtPassWord"), Keys.Escape)))
        ' After Escape the number handed back is 0.
        Assert.Equal(0, frm.mintPassWord)
    End Sub

    <Fact>
    Public Sub ChangePasswordIsYesOnlyForTheSuperPassword()
        ' The super password is set on the module before the dialog is shown; only the matching
        ' input is expected to give DialogResult.Yes.
        SK0209.gintIniSuperPassWord = 4321
        Dim frmW As New FrmPassWard.frmPassW
        Assert.True(Drive(Sub() frmW.ShowDialog(), Sub(f) TypePassWord(f, "1111")))
        Assert.NotEqual(DialogResult.Yes, frmW.DialogResult)
        ' A new instance is used, so the second check does not start from the first dialog's
        ' DialogResult.
        frmW = New FrmPassWard.frmPassW
        Assert.True(Drive(Sub() frmW.ShowDialog(), Sub(f) TypePassWord(f, "4321")))
        Assert.Equal(DialogResult.Yes, frmW.DialogResult)
    End Sub

    <Fact>
    Public Sub CalendarPutsThePickedDateAndCancelLeavesTheBox()
        Dim txt As New TextBox With {.Text = "2024/05/10"}
        ' The button named day11 is expected to put that day into the box, keeping the month and
        ' year of the date it held.
        Assert.True(Drive(Sub() subShowCalendar(txt), Sub(f) Find(Of Button)(f, "day11").PerformClick()))
        Assert.Equal("2024/05/11", txt.Text)
        ' Cancelling leaves the box as the previous pick left it.
        Assert.True(Drive(Sub() subShowCalendar(txt), Sub(f) Find(Of Button)(f, "btn取消").PerformClick()))
        Assert.Equal("2024/05/11", txt.Text)
    End Sub

End Class
