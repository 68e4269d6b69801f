Imports MySql.Data.MySqlClient
''' <summary>
''' Form for keeping the document master table DMMast: one record per branch, document type and
''' document number, with a date, remarks and an attached file name. AddMode and CurRec hold the
''' state, and the other routines read them to choose what to load, show and enable.
''' </summary>
Public Class DMUpdtDocs
    Private ActiInit As VariantType
    ''' <summary>
    ''' Set to VariantType.Null (1) when the number in vochno matches a saved DMMast row, and to
    ''' Empty (0) otherwise. ButtRefr only enables edit and delete when it is greater than zero.
    ''' </summary>
    Private CurRec As VariantType
    ''' <summary>
    ''' Editing state. VariantType.Empty (0) means viewing, and VariantType.Null (1) means adding or
    ''' editing. Comparisons such as AddMode &gt;= 1 or AddMode &lt;= 0 rely on these numeric
    ''' values.
    ''' </summary>
    Private AddMode As VariantType
    ''' <summary>
    ''' Error counter. It starts at VariantType.Empty (0) and is raised by one per failure, so any
    ''' value above zero means the current action failed.
    ''' </summary>
    Private misErrors As VariantType
    Private mQuery As String
    Private MaxCode As VariantType
    Private CurrCode As VariantType
    Private mtranno As Integer
    Private dtFindHelpData As DataTable
    Private mFindQuery As String
    Private mFindCond As String
    Private mErrMessage As String
    ''' <summary>
    ''' Date given to a new document. It starts as the load time, and after each successful save it
    ''' becomes the saved document's date, so the next new entry takes the same date.
    ''' </summary>
    Private mCurrDate As Date
    Private AlowAdd As Boolean
    Private AlowEdt As Boolean
    Private AlowDel As Boolean
    Private AlowPrnt As Boolean
    Private yesno As VariantType
    Private mPnlAmount As Double
    Private mFundAmount As Double
    ''' <summary>
    ''' Set when a file is picked and cleared by RefrForm and by the save that consumes it. Only
    ''' while it is True does saving push the local copy of the file to the FTP server.
    ''' </summary>
    Dim mSaveDoc As Boolean = False

    ''' <summary>
    ''' Turns Enter into Tab for the listed input control types, so Enter moves focus to the next
    ''' field. The type name and each case label are compared in upper case, so "Checkbox" matches
    ''' the CheckBox class. Any other key, or Enter on any other control, goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim eventFired As Boolean
        ' WParam carries the key code of the key message, so only the key itself is tested here
        ' and modifier state is not.
        Select Case CType(msg.WParam.ToInt32(), System.Windows.Forms.Keys)
            Case Windows.Forms.Keys.Enter
                Select Case Me.ActiveControl.GetType.Name.Trim.ToUpper
                    Case Is = "NumericUpDown".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "TextBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "RadioButton".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "Checkbox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    Case Is = "TabControl".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        eventFired = True
                    ' Enter on a SplitContainer matches this empty case, so eventFired stays False
                    ' and the key is not passed to the base handler.
                    Case Is = "Splitcontainer".ToUpper
                    Case Else
                        eventFired = MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                eventFired = MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return eventFired
    End Function

    ''' <summary>
    ''' Sets up the form: the caption with the component version, the access flags, the branch and
    ''' document type taken from globals, and either the linked document or an empty number. It then
    ''' loads branch settings into globals and shows the form in view mode.
    ''' </summary>
    Private Sub DMUpdtDocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cCurrVersion As String = ""
        Dim cVerFile As String

        ' The version comes from the file <assembly name>.dll in sComponentPath. If that file is
        ' not there, the caption ends with "Rel. " and nothing after it.
        cVerFile = Me.GetType.Assembly.GetName.Name
        cVerFile = cVerFile & ".dll"
        If System.IO.File.Exists(sComponentPath & "\" & cVerFile) Then
            cCurrVersion = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & cVerFile).FileVersion
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Rel. " & cCurrVersion

        ' sAccess is read by position: character 1 allows add, 2 edit, 3 delete and 4 print. For
        ' example, "1101" allows add, edit and print but not delete.
        AlowAdd = Mid(sAccess, 1, 1) = "1"
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"
        AlowPrnt = Mid(sAccess, 4, 1) = "1"

        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty

        brancode.Text = sBranCode
        vochtype.Text = sFormpara
        mCurrDate = Now()

        KeyPreview = True
        cmdSwBranch.Visible = True

        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        ' Len returns a number, and any nonzero length counts as True. When a linked document
        ' number was passed in, the form opens on that branch and number so InitReco can load it;
        ' otherwise the number box is cleared.
        If Len(Trim(sLinkDoc)) Then
            TabControl1.SelectedTab = TabPage1
            brancode.Text = sLinkBranch
            vochno.Text = sLinkDoc
            Dim lngBrancode As Integer = Val(brancode.Text)
            Dim strBranName As String = ""
            Dim linkbranch As DataTable = GetADBranches(brancode.Text)
            If linkbranch.Rows.Count > 0 Then
                If IsDBNull(linkbranch.Rows(0)("brandesc")) Then Else strBranName = Trim(linkbranch.Rows(0)("brandesc"))
            End If
            cmdSwBranch.Text = lngBrancode & " - " & strBranName
        Else
            Dim lngBrancode As Integer = Val(brancode.Text)
            Dim strBranName As String = ""
            Dim linkbranch As DataTable = GetADBranches(brancode.Text)
            If linkbranch.Rows.Count > 0 Then
                If IsDBNull(linkbranch.Rows(0)("brandesc")) Then Else strBranName = Trim(linkbranch.Rows(0)("brandesc"))
            End If

            cmdSwBranch.Text = lngBrancode & " - " & strBranName
            RefrRows()
        End If
        Dim adset As DataTable
        ' These globals are reset before reading adsetup for the current branch, so a branch with
        ' no adsetup row leaves them at zero or empty, and a NULL column leaves its default.
        sSalesratedisable = 0
        sCommCode = ""
        sRetailDiscLimit = 0
        adset = GetData(dsnCompType, dsnCompStr, "Select * from adsetup where brancode=" & Val(brancode.Text) & "")
        If adset.Rows.Count > 0 Then
            If IsDBNull(adset.Rows(0)("Salesratedisable")) Then Else sSalesratedisable = Val(adset.Rows(0)("Salesratedisable"))
            If IsDBNull(adset.Rows(0)("CommCode")) Then Else sCommCode = Trim(adset.Rows(0)("CommCode"))
            If IsDBNull(adset.Rows(0)("retaildisclimit")) Then Else sRetailDiscLimit = Val(adset.Rows(0)("retaildisclimit"))
        End If

        AddMode = VariantType.Empty
        ' AddMode is Empty here, so InitReco looks up whatever is in vochno: the linked document,
        ' or nothing when vochno is empty.
        InitReco()
    End Sub
    ''' <summary>
    ''' Changes the branch through a help list. It works only in view mode (AddMode &lt;= 0), so the
    ''' branch cannot change while a document is being added or edited.
    ''' </summary>
    Private Sub cmdSwBranch_Click(sender As Object, e As EventArgs) Handles cmdSwBranch.Click
        If AddMode <= 0 Then
            Dim strBranCode As String = ""
            Dim lngBrancode As Integer = 0
            Dim strBranName As String = ""
            ' An empty return from the help list is treated as a cancelled choice, and the current
            ' branch stays.
            strBranCode = HelpShow("brancode", Me.Name, brancode.Text, "brancode", Val(brancode.Text))
            If Len(Trim(strBranCode)) > 0 Then
                brancode.Text = strBranCode
                lngBrancode = Val(brancode.Text)
                strBranName = ""
                Dim linkbranch As DataTable = GetADBranches(brancode.Text)
                If linkbranch.Rows.Count > 0 Then
                    If IsDBNull(linkbranch.Rows(0)("brandesc")) Then Else strBranName = Trim(linkbranch.Rows(0)("brandesc"))
                End If
                cmdSwBranch.Text = lngBrancode & " - " & strBranName
                AddMode = VariantType.Empty
                CurRec = VariantType.Empty
                ' The document number is kept, so InitReco tries to open a document with the same
                ' number under the new branch. If there is none, the fields are cleared.
                InitReco()
            End If
        End If
    End Sub

    '///////////////////// general routines///////////////////////

    Private Sub RefrRows()
        vochno.Text = ""
    End Sub
    ''' <summary>
    ''' Finds out whether the number in vochno exists in DMMast for this branch and type, setting
    ''' CurRec to Null (1) on a match. It then redraws the fields and controls. In add or edit mode
    ''' the lookup is skipped and CurRec is left as the caller set it.
    ''' </summary>
    Private Sub InitReco()
        If AddMode = VariantType.Empty Then
            CurRec = VariantType.Empty
            AddMode = VariantType.Empty
            ' An empty number skips the query, so CurRec stays Empty and RefrForm shows blank
            ' fields.
            If Len(Trim(vochno.Text)) Then
                mQuery = "Select a.vochtype,a.vochno,a.vochdate From DMMast a "
                mQuery = mQuery & "where a.brancode=" & Val(brancode.Text) & " "
                mQuery = mQuery & "and a.vochtype='" & vochtype.Text & "' and a.vochno='" & vochno.Text & "' "
                Dim rs1 As DataTable = GetData(dsnCompType, dsnCompStr, mQuery)
                If rs1.Rows.Count >= 1 Then
                    CurRec = VariantType.Null
                End If
            End If
        End If
        RefrForm()
        ActiForm()
    End Sub
    ''' <summary>
    ''' Fills the fields. The body runs only in view mode, or in add mode with no current record (a
    ''' new entry). Editing an existing record keeps what is on screen.
    ''' </summary>
    Private Sub RefrForm()
        ' Or does not short-circuit here, but both sides only compare values, so evaluating both
        ' is harmless.
        If AddMode = VariantType.Empty Or (AddMode = VariantType.Null And CurRec = VariantType.Empty) Then
            isCancel.Visible = False
            mErrMessage = ""
            remarks.Text = ""
            docname.Text = ""
            ' No current record: the fields stay blank. In add mode the number shows the "**NEW**"
            ' placeholder, and cmdsav replaces it with a real number.
            If CurRec <= 0 Then
                If AddMode = VariantType.Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = mCurrDate
                End If
            Else
                If Len(Trim(vochno.Text)) Then
                    mQuery = "Select * from DMMast where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=" & Val(brancode.Text) & " "
                    Dim rs1 As DataTable = GetData(dsnCompType, dsnCompStr, mQuery)
                    If rs1.Rows.Count >= 1 Then
                        ' iscancel greater than zero shows the cancelled marker. ButtRefr then
                        ' disables edit and delete for that document.
                        isCancel.Visible = If(IsDBNull(rs1.Rows(0)("iscancel")) = True, False, IIf(rs1.Rows(0)("iscancel") <= 0, False, True))
                        vochno.Text = IIf(IsDBNull(rs1.Rows(0)("vochno")) = True, "", rs1.Rows(0)("vochno"))
                        vochdate.Value = Format(rs1.Rows(0)("vochdate"), sDtQuery)
                        remarks.Text = IIf(IsDBNull(rs1.Rows(0)("remarks")) = True, "", rs1.Rows(0)("remarks"))
                        docname.Text = IIf(IsDBNull(rs1.Rows(0)("docname")) = True, "", rs1.Rows(0)("docname"))
                    End If
                End If
            End If
        End If
        ' Dropping the pending upload here means a file picked before a revert or a reload is
        ' never sent on a later save.
        mSaveDoc = False
    End Sub
    ''' <summary>
    ''' Sets which controls can be used for the current AddMode and always returns to the first tab.
    ''' docname is always read-only, so it can only be changed through PickFile and cmdClear.
    ''' </summary>
    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        ' The date can be changed only while adding or editing, and only when the global
        ' sEdtdateAlow allows it. Otherwise new documents keep mCurrDate.
        If AddMode >= 1 And sEdtdateAlow >= 1 Then
            vochdate.Enabled = True
        Else
            vochdate.Enabled = False
        End If
        remarks.ReadOnly = AddMode < 1
        docname.ReadOnly = True
        PickFile.Enabled = AddMode >= 1
        cmdClear.Enabled = AddMode >= 1
        cmdView.Enabled = AddMode <= 0
        ButtRefr()

        ' Panel1 stays enabled in both modes. The grey or transparent background only shows which
        ' mode the form is in.
        If AddMode = VariantType.Empty Then
            Panel1.Enabled = True
            Panel1.BackColor = Color.LightGray
        Else

            Panel1.Enabled = True
            Panel1.BackColor = Color.Transparent

            If vochdate.Enabled = True Then
                vochdate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets every toolbar button to disabled (except exit) and then enables those that fit the
    ''' mode. In view mode that is navigation and branch switching, plus new, edit and delete as the
    ''' access flags and record state allow; in add or edit mode it is only save and revert.
    ''' </summary>
    Private Sub ButtRefr()
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdSwBranch.Enabled = False

        If AddMode = VariantType.Empty Then
            cmdSwBranch.Enabled = True
            cmdNew.Enabled = AlowAdd
            If sUserType = "S" Or sUserType = "A" Then
                ' Edit and delete need the access flag, a loaded record (CurRec > 0) and a
                ' document that is not cancelled.
                cmdEdt.Enabled = AlowEdt And CurRec > 0 And Not isCancel.Visible
                cmdDel.Enabled = AlowDel And CurRec > 0 And Not isCancel.Visible
            Else
                cmdEdt.Enabled = AlowEdt And CurRec > 0 And Not isCancel.Visible
                cmdDel.Enabled = AlowDel And CurRec > 0 And Not isCancel.Visible
            End If
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True

        Else
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub

    '///////////////////// menu button fields///////////////////////

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' Enters add mode with no current record, so RefrForm clears the fields and shows
        ' "**NEW**". A second click in add or edit mode does nothing.
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
            CurRec = VariantType.Empty
            InitReco()
        End If
    End Sub
    ''' <summary>
    ''' Enters edit mode without calling InitReco, so the values already on screen stay and only the
    ''' control states change.
    ''' </summary>
    Private Sub cmdEdt_Click(sender As Object, e As EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null
        End If
        ActiForm()
    End Sub
    ''' <summary>
    ''' Cancels the document instead of deleting the row: it sets iscancel with the user and a
    ''' minute-precision timestamp. The row stays in DMMast, but the find grid hides it and the form
    ''' shows it as cancelled.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim ans
        TabControl1.SelectedTab = TabPage1
        If Not AddMode = VariantType.Empty Then Exit Sub
        ans = MsgBox("Are You Sure, Delete this document ?", MsgBoxStyle.YesNo, "Question")
        If ans <> vbYes Then Exit Sub
        misErrors = VariantType.Empty
        mErrMessage = ""
        mQuery = "Update DMMast set "
        mQuery = mQuery & "iscancel=1,"
        mQuery = mQuery & "cancuser='" & sUserId & "',"
        mQuery = mQuery & "cancdttm='" & Format(Now(), "yyyy/MM/dd HH:mm") & "' "
        mQuery = mQuery & "Where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=" & Val(brancode.Text) & " "

        mErrMessage = Exec_SQL(dsnCompType, dsnCompStr, mQuery)
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
            Exit Sub
        Else
            ' After a successful cancel the number is cleared, so the form returns to an empty
            ' view instead of showing the cancelled document.
            MsgBox("Document Cancelled Seccessfully!")
            vochno.Text = ""
            AddMode = VariantType.Empty
            CurRec = VariantType.Empty
            InitReco()
        End If
    End Sub
    ''' <summary>
    ''' Saves in stages: it checks the date, gets a number for new entries, inserts a bare DMMast
    ''' row if none exists, and updates every field. It uploads the picked file when one is pending,
    ''' and returns to view mode on success. A database error shows a message and stops, leaving the
    ''' form in add or edit mode.
    ''' </summary>
    Private Sub cmdsav_Click(sender As Object, e As EventArgs) Handles cmdSav.Click
        misErrors = VariantType.Empty
        '*******************************
        If misErrors <= 0 And IsDBNull(vochdate.Value) Then       '**** test voucher date validation
            yesno = MsgBox("Date not properly entered!", , "WARNING")
            misErrors = misErrors + 1
        End If
        '***************************************

        If misErrors > 0 Then
            vochdate.Focus()
            Exit Sub
        End If

        ' A blank number or the "**NEW**" placeholder means a new document. ChckDMVno supplies the
        ' number from the date, type and branch before any SQL is built.
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then

            vochno.Text = ChckDMVno(vochdate.Value, vochtype.Text, Val(brancode.Text))

        End If
        txtMessage.Text = ""
        misErrors = VariantType.Empty
        mErrMessage = ""
        '******************************
        mQuery = "vochtype='" & Trim(vochtype.Text) & "' "
        mQuery = mQuery & "and vochno='" & Trim(vochno.Text) & "' "
        mQuery = mQuery & "and brancode=" & Val(brancode.Text) & " "
        ' Check_TranExist receives only the WHERE clause built above. When the row already exists
        ' the insert is skipped, and the update below writes the values.
        Dim res As Boolean = Check_TranExist(dsnCompType, dsnCompStr, "DMMast", mQuery)
        If res = True Then
        Else
            ' The insert writes only the key, the not-cancelled state and the entry user and time.
            ' All other columns are filled by the update that follows, so both statements must
            ' succeed before the record is complete.
            mQuery = "Insert Into DMMast(brancode,vochtype,vochno,iscancel,cancuser,cancdttm,"
            mQuery = mQuery & "entruser,entrdttm) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & vochtype.Text & "',"
            mQuery = mQuery & "'" & vochno.Text & "',"
            mQuery = mQuery & "0,'','','" & sUserId & "','" & Format(Now(), "yyyy/MM/dd HH:mm") & "'"
            mQuery = mQuery & ")"

            mErrMessage = Exec_SQL(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) <= 0 Then
                CurRec = VariantType.Null
            Else
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        If Len(Trim(mErrMessage)) <= 0 Then
            ' The update also sets iscancel back to 0 and clears the cancel user and time, so
            ' saving an existing number always leaves it active. Remarks and docname are stored in
            ' upper case.
            mQuery = "Update DMMast Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
            mQuery = mQuery & "remarks='" & UCase(Trim(Replace(remarks.Text, "'", ""))) & "',"
            mQuery = mQuery & "docname='" & UCase(Trim(Replace(docname.Text, "'", "''"))) & "',"
            mQuery = mQuery & "iscancel=0,cancuser='',cancdttm='',"
            mQuery = mQuery & "updtuser='" & sUserId & "',"
            mQuery = mQuery & "updtdttm='" & Format(Now(), "yyyy/MM/dd HH:mm") & "' "
            mQuery = mQuery & "where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=" & Val(brancode.Text) & " "

            mErrMessage = Exec_SQL(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        ' The upload reads from the local documents folder, where PickFile copied the file. If the
        ' file is not there, nothing is uploaded and no message is shown.
        If mSaveDoc = True Then
            mSaveDoc = False
            Me.Cursor = Cursors.WaitCursor
            Dim filexists As Boolean
            Dim sFtpFile As String
            filexists = System.IO.File.Exists(sStartupPath & "\documents\" & Trim(docname.Text))
            If filexists = True Then
                ' The remote name joins branch, type, number and file name with underscores, for
                ' example "1_DM_000123_SCAN.PDF". cmdView_Click_1 builds the same name to download
                ' the file, so the two must stay in step.
                sFtpFile = Trim(brancode.Text) & "_" & vochtype.Text & "_" & vochno.Text & "_" & Trim(docname.Text)
                sErrMessage = UploadFile(sStartupPath & "\documents\" & Trim(docname.Text), FTP_HostName & "/" & sFtpFile, FTP_UserName, FTP_Password)
                Me.Cursor = Cursors.Default
                If Len(Trim(sErrMessage)) <= 0 Then
                    MsgBox("File [" & sStartupPath & "\documents\" & Trim(docname.Text) & "] successfully uploaded to ftp.......")
                Else
                    MsgBox(sErrMessage)
                End If
            End If
            Me.Cursor = Cursors.Default

        End If
        ' Upload errors go to sErrMessage, not mErrMessage. A failed upload therefore shows its
        ' own message but still lets the form return to view mode.
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            ' Setting CurRec to Null without calling InitReco keeps the saved values on screen,
            ' and ActiForm and ButtRefr then treat them as a loaded record.
            mCurrDate = vochdate.Value
            AddMode = VariantType.Empty
            CurRec = VariantType.Null
            ActiForm()
        End If
    End Sub
    Public Overloads Function InsertUpdateData(ByVal cmd As SqlClient.SqlCommand) As Boolean
        Dim aParams As New List(Of Object)
        For Each prm As SqlClient.SqlParameter In cmd.Parameters
            aParams.Add(prm.ParameterName)
            aParams.Add(prm.Value)
        Next
        sErrMessage = Exec_SQL(dsnCompType, dsnCompStr, cmd.CommandText, aParams.ToArray)
        Return Len(Trim(sErrMessage)) <= 0
    End Function

    ''' <summary>
    ''' Drops any unsaved changes by going back to view mode and reloading the number in vochno from
    ''' DMMast. If that number is not saved, as with "**NEW**", the fields are just cleared.
    ''' </summary>
    Private Sub cmdrev_Click(sender As Object, e As EventArgs) Handles cmdRev.Click
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        InitReco()
    End Sub
    '//////////////// toolstrip button fields down here//////////////////////

    Private Sub cmdPrev_Click(sender As Object, e As EventArgs) Handles cmdPrev.Click
        ' Moves to the previous document: the highest number below the current one for this branch
        ' and type. Cancelled documents are included.
        TabControl1.SelectedTab = TabPage1
        Dim rs1 As DataTable
        Dim cVno As String = ""
        ' The comparison is on text, so the order is alphabetical. For example, "10" comes before
        ' "9" unless numbers are padded to the same width.
        mQuery = "Select max(a.vochno) as vochno From DMMast a "
        mQuery = mQuery & "where a.vochtype='" & vochtype.Text & "' "
        mQuery = mQuery & "and a.vochno<'" & vochno.Text & "' and a.brancode=" & Val(brancode.Text) & " "
        ' A nonzero sReportLimitDays limits the search to documents dated within that many days of
        ' today. With 30, anything older than 30 days is skipped.
        If sReportLimitDays Then
            Dim mDate As Date
            mDate = Now()
            mDate = mDate.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(mDate, sDtQuery) & "' "
        End If
        rs1 = GetData(dsnCompType, dsnCompStr, mQuery)
        ' MAX over no matching rows still returns one row holding NULL. That gives an empty cVno,
        ' so the form stays where it is.
        If rs1.Rows.Count <= 0 Then Exit Sub
        cVno = IIf(IsDBNull(rs1.Rows(0)("vochno")) = True, "", rs1.Rows(0)("vochno"))
        If Len(Trim(cVno)) Then
            vochno.Text = cVno
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub
    ''' <summary>
    ''' Moves to the next document: the lowest number above the current one. The rules are the same
    ''' as in cmdPrev_Click, including text comparison and the optional date limit.
    ''' </summary>
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        TabControl1.SelectedTab = TabPage1
        Dim rs1 As DataTable
        Dim cVno As String = ""
        mQuery = "Select min(a.vochno) as vochno From DMMast a "
        mQuery = mQuery & "where a.vochtype='" & vochtype.Text & "' "
        mQuery = mQuery & "and a.vochno>'" & vochno.Text & "' and a.brancode=" & Val(brancode.Text) & " "
        If sReportLimitDays Then
            Dim mDate As Date
            mDate = Now()
            mDate = mDate.AddDays(-sReportLimitDays)
            mQuery = mQuery & "and vochdate>='" & Format(mDate, sDtQuery) & "' "
        End If
        rs1 = GetData(dsnCompType, dsnCompStr, mQuery)
        If rs1.Rows.Count <= 0 Then Exit Sub
        cVno = IIf(IsDBNull(rs1.Rows(0)("vochno")) = True, "", rs1.Rows(0)("vochno"))
        If Len(Trim(cVno)) Then
            vochno.Text = cVno
            AddMode = VariantType.Empty
            InitReco()
        End If
    End Sub
    Private Sub cmdext_Click(sender As Object, e As EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub
    Private Sub cmdList_Click(sender As Object, e As EventArgs)
        TabControl1.SelectedTab = TabPage2
    End Sub


    '/////////////////////////// find now button/////////////////////////

    Private Sub Find_Now()
        ' Fills the find grid with active documents of this branch and type that match the search
        ' text, ordered by date and then number. The grid is restyled on each call.
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
        End With
        ' With no search text the query is limited to the first 100 rows. With text, every
        ' matching row is returned.
        If Len(Trim(findvoch.Text)) <= 0 Then
            mFindQuery = "select top 100  a.brancode,a.vochtype,a.vochno,a.vochdate,"
        Else
            mFindQuery = "select a.brancode,a.vochtype,a.vochno,a.vochdate,"
        End If
        mFindQuery = mFindQuery & "a.remarks,a.docname "
        mFindQuery = mFindQuery & "from DMMast a "
        ' Cancelled documents are left out, and a NULL iscancel is treated as 0, meaning active.
        mFindQuery = mFindQuery & "where isnull(a.iscancel,0)<=0 and a.brancode=" & Val(brancode.Text) & " "
        mFindQuery = mFindQuery & "and a.vochtype='" & vochtype.Text & "' "
        If Len(Trim(findvoch.Text)) > 0 Then
            ' The search text is matched anywhere inside the document number, with quotes doubled
            ' so they are taken as literal characters.
            mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvoch.Text), "'", "''") & "%' "
        End If
        mFindQuery = mFindQuery & "order by a.vochdate,a.vochno "
        dtFindHelpData = New DataTable("FindHelpData")
        dtFindHelpData = GetData(dsnCompType, dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView
        With FindGrid
            ' The widths are set by position and follow the six columns in the SELECT, so changing
            ' that column list means changing these widths too.
            .Columns(0).Width = 100
            .Columns(1).Width = 100
            .Columns(2).Width = 100
            .Columns(3).Width = 100
            .Columns(4).Width = 500
            .Columns(5).Width = 500
        End With
    End Sub

    Private Sub TabPage2_Enter(sender As Object, e As EventArgs) Handles TabPage2.Enter
    End Sub
    Private Sub FindNow_Click(sender As Object, e As EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub
    ''' <summary>
    ''' Opens the document in the double-clicked row on the entry tab, read from the grid's vochno
    ''' column and loaded in view mode.
    ''' </summary>
    Private Sub FindGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        Dim cVno As String
        If FindGrid.Rows.Count <= 0 Then Exit Sub
        ' A header double-click has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        cVno = ""

        With FindGrid
            If IsDBNull(.Rows(e.RowIndex).Cells("vochno").Value) Then
            Else
                cVno = .Rows(e.RowIndex).Cells("vochno").Value
            End If
        End With
        If Len(Trim(cVno)) = 0 Then Exit Sub
        vochno.Text = cVno
        AddMode = VariantType.Empty
        TabControl1.SelectedTab = TabPage1
        InitReco()
    End Sub

    Private Sub FindGrid_DoubleClick(sender As Object, e As EventArgs) Handles FindGrid.DoubleClick
    End Sub

    ''' <summary>
    ''' With AutoRefresh checked, every keystroke in the search box runs a new query.
    ''' </summary>
    Private Sub findvoch_TextChanged(sender As Object, e As EventArgs) Handles findvoch.TextChanged
        If AutoRefresh.Checked = True Then
            Find_Now()
        End If
    End Sub

    Private Sub PickFile_Click(sender As Object, e As EventArgs)
        mSaveDoc = True
        Dim strFilePath As String
        Dim strDocname As String = ""


        On Error Resume Next

        strFilePath = ""

        With New OpenFileDialog
            .InitialDirectory = Trim(strFilePath)
            .CheckFileExists = False
            .CheckPathExists = True
            If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            strFilePath = .FileName
        End With

        On Error GoTo 0

        strDocname = ""

        If Len(Trim(strFilePath)) Then
            If Not My.Computer.FileSystem.DirectoryExists(sStartupPath & "\Documents") Then
                My.Computer.FileSystem.CreateDirectory(sStartupPath & "\Documents")
            End If
            For i2 As Integer = Len(strFilePath) To 1 Step -1
                If Mid(strFilePath, i2, 1) = "\" Then
                    Exit For
                End If
                strDocname = Mid(strFilePath, i2, 1) & strDocname
            Next
            docname.Text = strDocname
            My.Computer.FileSystem.CopyFile(strFilePath, sStartupPath & "\Documents\" & strDocname, True)

        End If
        docname.Text = strDocname

    End Sub

    Private Sub cmdView_Click(sender As Object, e As EventArgs)
        If Len(Trim(docname.Text)) Then
            Dim rs2 As DataTable
            Dim bBytes() As Byte
            Dim cSvPath As String = ""

            mQuery = "Select docname,contenttype,docfile from DMDocs where vochtype='" & vochtype.Text & "' and vochno='" & vochno.Text & "' and brancode=1 "
            rs2 = GetData(dsnCompType, dsnCompStr, mQuery)
            If rs2.Rows.Count >= 1 Then
                bBytes = rs2.Rows(0)("docfile")
                System.IO.File.WriteAllBytes(sStartupPath & "\Documents\" & Trim(vochno.Text) & "_" & Trim(docname.Text), bBytes)
                Process.Start(sStartupPath & "\Documents\" & Trim(vochno.Text) & "_" & Trim(docname.Text))
            End If
        End If
    End Sub

    Protected Sub download(dt As DataTable)
        Dim bytes As Byte() = DirectCast(dt.Rows(0)("Data"), Byte())
    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs)
        If AddMode >= 1 Then
            docname.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file, copies it into the documents folder under the startup path and puts its
    ''' bare file name in docname, ready for cmdsav to upload. mSaveDoc is set before the dialog
    ''' opens, so it stays True even when the dialog is cancelled.
    ''' </summary>
    Private Sub PickFile_Click_1(sender As Object, e As EventArgs) Handles PickFile.Click
        mSaveDoc = True
        Dim strFilePath As String
        Dim strDocname As String = ""


        ' Errors around the file dialog are ignored until On Error GoTo 0 below. A cancelled
        ' dialog leaves the sub early, so docname keeps its old value.
        On Error Resume Next

        strFilePath = ""

        Using dlgFile As New OpenFileDialog
            With dlgFile
                .InitialDirectory = Trim(strFilePath)
                .CheckFileExists = False
                .CheckPathExists = True
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                strFilePath = .FileName
            End With
        End Using

        On Error GoTo 0

        strDocname = ""

        If Len(Trim(strFilePath)) Then
            If Not My.Computer.FileSystem.DirectoryExists(sStartupPath & "\documents") Then
                My.Computer.FileSystem.CreateDirectory(sStartupPath & "\documents")
            End If
            ' Scans backward from the end of the path to the last separator and builds the file
            ' name one character at a time. For example, "C:\scans\inv.pdf" gives "inv.pdf".
            For i2 As Integer = Len(strFilePath) To 1 Step -1
                If Mid(strFilePath, i2, 1) = IO.Path.DirectorySeparatorChar Then
                    Exit For
                End If
                strDocname = Mid(strFilePath, i2, 1) & strDocname
            Next
            docname.Text = strDocname
            ' An earlier file with the same name in the documents folder is overwritten, and that
            ' copy is what cmdsav uploads.
            My.Computer.FileSystem.CopyFile(strFilePath, sStartupPath & "\documents\" & strDocname, True)

        End If
        docname.Text = strDocname

    End Sub

    ''' <summary>
    ''' Downloads the attached file from the FTP server into the local documents folder and opens it
    ''' with the program Windows links to its type. It does nothing when docname is empty.
    ''' </summary>
    Private Sub cmdView_Click_1(sender As Object, e As EventArgs) Handles cmdView.Click
        If Len(Trim(docname.Text)) Then
            Me.Cursor = Cursors.WaitCursor
            Dim sFtpFile As String
            sFtpFile = ""
            ' The same branch_type_number_file name that cmdsav uses when uploading. The local
            ' copy is saved under that full name, not just the bare file name.
            sFtpFile = Trim(brancode.Text) & "_" & vochtype.Text & "_" & vochno.Text & "_" & Trim(docname.Text)
            sErrMessage = DownloadFile(sStartupPath & "\documents\" & sFtpFile, FTP_HostName & "/" & sFtpFile, FTP_UserName, FTP_Password)
            Me.Cursor = Cursors.Default
            If Len(Trim(sErrMessage)) > 0 Then
                Me.Cursor = Cursors.Default
                MsgBox(sErrMessage)
                Exit Sub
            End If

            Me.Cursor = Cursors.Default
            ' The file is opened only if the download actually created it.
            If System.IO.File.Exists(sStartupPath & "\documents\" & sFtpFile) Then
                Process.Start(sStartupPath & "\documents\" & sFtpFile)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the attachment name, only in add or edit mode. The next save then writes an empty
    ''' docname, and a file already picked is not uploaded because no local file matches an empty
    ''' name.
    ''' </summary>
    Private Sub cmdClear_Click_1(sender As Object, e As EventArgs) Handles cmdClear.Click
        If AddMode >= 1 Then
            docname.Text = ""
        End If
    End Sub

    Private Sub FindGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
