Imports System.Reflection
'Opens the documents form as the start does, on the test database, and answers its dialogs as a user would.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Module TestForm
    ''' <summary>
    ''' Local folder the tests treat as the FTP server's storage: uploaded files are compared here,
    ''' and files to download are placed here.
    ''' </summary>
    Public Const FtpFolder As String = "/tmp/dmdocs/ftp"

    'empties the test database and leaves two branches, 1 and 2
    Public Sub ResetData()
        ' Points the shared connection values at the test database, so this must run before any
        ' data routine in a test.
        dsnCompType = "MYSQL"
        dsnCompStr = "Server=127.0.0.1;Port=3307;Database=dmdocs_test;Uid=dmdocs;Pwd=dmdocs;SslMode=None"
        Exec_SQL(dsnCompType, dsnCompStr, "delete from DMMast")
        Exec_SQL(dsnCompType, dsnCompStr, "delete from ADBranches")
        Exec_SQL(dsnCompType, dsnCompStr, "insert into ADBranches values (1,'HEAD OFFICE'),(2,'NORTH')")
    End Sub

    Public Sub AddDoc(ByVal lBranch As Integer, ByVal sVochno As String, ByVal dDate As Date, ByVal sRemarks As String, Optional ByVal iCancel As Integer = 0)
        ' Documents are always type DM with an empty docname; iCancel 1 adds a cancelled one.
        Exec_SQL(dsnCompType, dsnCompStr, "insert into DMMast(brancode,vochtype,vochno,vochdate,remarks,docname,iscancel) values (@b,'DM',@n,@d,@r,'',@c)",
                 "@b", lBranch, "@n", sVochno, "@d", dDate, "@r", sRemarks, "@c", iCancel)
    End Sub

    Public Function Doc(ByVal lBranch As Integer, ByVal sVochno As String) As DataRow
        Dim dt As DataTable = GetData(dsnCompType, dsnCompStr, "select * from DMMast where brancode=@b and vochtype='DM' and vochno=@n", "@b", lBranch, "@n", sVochno)
        Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
    End Function

    Public Function OpenForm(Optional ByVal sRights As String = "1111", Optional ByVal sBranch As String = "", Optional ByVal sDocNo As String = "") As DMUpdtDocs
        ' Resets the shared values the form reads at load, sEdtdateAlow and sReportLimitDays
        ' included, so a test that changed them does not carry over to the next.
        sMenudesc = "Update Documents" : sCompName = "TEST CO" : sUserId = "TESTER" : sUserType = "A"
        sAccess = sRights : sBranCode = "1" : sFormpara = "DM" : sDtQuery = "yyyy/MM/dd"
        sEdtdateAlow = 1 : sReportLimitDays = 0
        sLinkBranch = sBranch : sLinkDoc = sDocNo
        sComponentPath = IO.Path.GetDirectoryName(GetType(DMUpdtDocs).Assembly.Location)
        sStartupPath = sComponentPath
        FTP_HostName = "ftp://127.0.0.1:2121" : FTP_UserName = "dmdocs" : FTP_Password = "dmdocs"
        Dim frm As New DMUpdtDocs
        frm.Show()
        Return frm
    End Function

    'runs act and answers the dialogs it opens, in turn: a button's text, a path for a file dialog,
    'a value to double-click or "Esc" for the look-up list; returns the dialogs' texts
    Public Function Answer(ByVal act As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim texts As New List(Of String)
        ' A WinForms timer ticks on the UI thread, so it still fires while act is blocked inside a
        ' modal dialog's message loop.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' The open forms are copied first because closing one changes the
                                 ' collection being enumerated.
                                 For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                                     If Not f.Modal OrElse Not f.Visible Then Continue For
                                     ' Stopped while answering, so a click that opens the next
                                     ' dialog cannot re-enter this handler; it is started again
                                     ' below.
                                     tmr.Stop()
                                     ' A message box's text sits in a private field read by
                                     ' reflection; forms without that field give Nothing, and
                                     ' their title is used instead.
                                     Dim sText As Object = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)
                                     texts.Add(If(sText, f.Text))
                                     ' Dialogs beyond the given answers are closed but still
                                     ' recorded, so the returned count shows how many opened.
                                     If texts.Count > answers.Length Then
                                         f.Close()
                                     ElseIf TypeOf f Is HelpList Then
                                         PickHelp(f, answers(texts.Count - 1))
                                     Else
                                         Dim sAns As String = answers(texts.Count - 1)
                                         ' An answer with a slash is a path: it is typed into the
                                         ' file dialog's editable combo box, then Open is clicked.
                                         If sAns.Contains("/") Then
                                             FindAll(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sAns
                                             sAns = "Open"
                                         End If
                                         ' Buttons match on their text without the & mnemonic
                                         ' marker; with no match, First throws inside the tick.
                                         FindAll(Of Button)(f).First(Function(b) b.Text.Replace("&", "") = sAns).PerformClick()
                                     End If
                                     tmr.Start()
                                     Exit For
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            ' Disposed even if act throws, so the timer cannot answer dialogs opened by the next
            ' test.
            tmr.Dispose()
        End Try
        Return texts
    End Function

    Private Sub PickHelp(ByVal f As HelpList, ByVal sAns As String)
        If sAns = "Esc" Then
            ' Invoking Form's ProcessCmdKey by reflection still calls HelpList's override, the
            ' same path a real Esc key takes.
            GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New Message, Keys.Escape})
        Else
            ' Picks the row whose first cell text equals the answer, e.g. "2" in the branch list.
            DoubleClickRow(f.HelpGrid, f.HelpGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = sAns).Index)
        End If
    End Sub

    Public Sub DoubleClickRow(ByVal grid As DataGridView, ByVal iRow As Integer)
        ' PickRow reads CurrentRow, not the event's row, so the row is made current before the
        ' event is raised.
        grid.CurrentCell = grid.Rows(iRow).Cells(0)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, iRow)})
    End Sub

    'runs act with the local clock at 15:xx (a time zone chosen for it) and returns that clock's time after it
    Public Function InTheAfternoon(ByVal act As Action) As Date
        Dim sZone As String = Environment.GetEnvironmentVariable("TZ")
        ' Offset in hours that puts local time at 15:xx: at 10 UTC, (15 - 10 + 33) Mod 24 - 9 = 5,
        ' and at 20 UTC it is -5; the +33 keeps the Mod operand positive, and results stay within
        ' -9 to 14.
        Dim iOffset As Integer = (15 - Date.UtcNow.Hour + 33) Mod 24 - 9
        ' Etc/GMT names invert the sign, so an offset of +5 becomes Etc/GMT-5.
        Environment.SetEnvironmentVariable("TZ", "Etc/GMT" & If(iOffset > 0, "-", "+") & Math.Abs(iOffset))
        ' Clears the cached local zone so that Now reads the new TZ.
        TimeZoneInfo.ClearCachedData()
        Try
            act()
            Return Now
        Finally
            Environment.SetEnvironmentVariable("TZ", sZone)
            TimeZoneInfo.ClearCachedData()
        End Try
    End Function

    'a stored "yyyy/MM/dd HH:mm" time lies in the two minutes up to dAt
    Public Sub AssertStoredAt(ByVal stored As Object, ByVal dAt As Date)
        ' The stored text keeps only minutes, so the saved time, cut to the minute, can lie up to
        ' about two minutes before dAt, which is taken after act.
        Assert.InRange(Date.ParseExact(stored, "yyyy/MM/dd HH:mm", Nothing), dAt.AddMinutes(-2), dAt)
    End Sub

    Private Function FindAll(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(c)
            found.AddRange(FindAll(Of T)(c))
        Next
        Return found
    End Function
End Module
