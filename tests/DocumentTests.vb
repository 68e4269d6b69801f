''' <summary>
''' Tests the document form DMUpdtDocs by clicking its buttons and then checking the form's fields
''' and the stored DMMast rows. xUnit builds a new instance for each test, so ResetData runs before
''' every test.
''' </summary>
Public Class DocumentTests
    Public Sub New()
        ResetData()
    End Sub

    <Fact>
    Public Sub NewShowsNewAndDateFollowsSetting()
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNew.PerformClick()
            Assert.Equal("**NEW**", frm.vochno.Text)
            Assert.True(frm.vochdate.Enabled)
            Assert.False(frm.remarks.ReadOnly)
            ' The date setting is set to 0 only after Undo, so the Enabled check shows that New
            ' reads the setting each time it is clicked.
            frm.cmdRev.PerformClick()
            sEdtdateAlow = 0
            frm.cmdNew.PerformClick()
            Assert.False(frm.vochdate.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SaveNumbersAndStoresTheDocument()
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNew.PerformClick()
            frm.vochdate.Value = #2026/12/02#
            frm.remarks.Text = "first doc"
            Dim dSaved As Date = InTheAfternoon(Sub() frm.cmdSav.PerformClick())
            Assert.Equal("000001", frm.vochno.Text)
            Dim row As DataRow = Doc(1, "000001")
            Assert.Equal(#2026/12/02#, row("vochdate"))
            ' The remarks were typed in lower case, so this shows that Save stores them
            ' upper-cased.
            Assert.Equal("FIRST DOC", row("remarks"))
            Assert.Equal("TESTER", row("entruser"))
            Assert.Equal("TESTER", row("updtuser"))
            AssertStoredAt(row("entrdttm"), dSaved)
            AssertStoredAt(row("updtdttm"), dSaved)
            ' A second New and Save with no edits still takes the next number, 000002.
            frm.cmdNew.PerformClick()
            frm.cmdSav.PerformClick()
            Assert.Equal("000002", frm.vochno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NumbersRunPerBranchAndTypeWithCancelledKept()
        AddDoc(1, "000005", #2026/12/01#, "", 1)
        Assert.Equal("000006", ChckDMVno(#2027/01/01#, "DM", 1))
        ' A different branch, or a different type such as XX, starts again at 000001.
        Assert.Equal("000001", ChckDMVno(#2026/12/01#, "DM", 2))
        Assert.Equal("000001", ChckDMVno(#2026/12/01#, "XX", 1))
    End Sub

    <Fact>
    Public Sub EditThenSaveUpdatesTheSameRow()
        AddDoc(1, "000003", #2026/12/01#, "OLD")
        Using frm As DMUpdtDocs = OpenForm("1111", "1", "000003")
            frm.cmdEdt.PerformClick()
            frm.remarks.Text = "changed"
            frm.cmdSav.PerformClick()
        End Using
        Assert.Equal("CHANGED", Doc(1, "000003")("remarks"))
        ' There is still one row, so saving an edited document updates it rather than adding a new
        ' one.
        Assert.Equal(1, GetData(dsnCompType, dsnCompStr, "select * from DMMast").Rows.Count)
    End Sub

    <Fact>
    Public Sub UndoDropsTheChange()
        AddDoc(1, "000003", #2026/12/01#, "STORED")
        Using frm As DMUpdtDocs = OpenForm("1111", "1", "000003")
            frm.cmdEdt.PerformClick()
            frm.remarks.Text = "unsaved"
            frm.cmdRev.PerformClick()
            Assert.Equal("STORED", frm.remarks.Text)
            Assert.True(frm.remarks.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteCancelsOnYesOnly()
        AddDoc(1, "000004", #2026/12/01#, "TO CANCEL")
        Using frm As DMUpdtDocs = OpenForm("1111", "1", "000004")
            Answer(Sub() frm.cmdDel.PerformClick(), "No")
            Assert.Equal(0, Doc(1, "000004")("iscancel"))
            Dim dCancelled As Date = InTheAfternoon(Sub() Assert.Equal(2, Answer(Sub() frm.cmdDel.PerformClick(), "Yes", "OK").Count))
            Dim row As DataRow = Doc(1, "000004")
            Assert.Equal(1, row("iscancel"))
            Assert.Equal("TESTER", row("cancuser"))
            AssertStoredAt(row("cancdttm"), dCancelled)
            Assert.Equal("", frm.vochno.Text & frm.remarks.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreviousNextStepWithinBranchAndDays()
        AddDoc(1, "000001", Today.AddDays(-40), "OLD ONE")
        AddDoc(1, "000002", Today.AddDays(-1), "CANCELLED ONE", 1)
        AddDoc(1, "000003", Today, "NEW ONE")
        AddDoc(2, "000004", Today, "OTHER BRANCH")
        Exec_SQL(dsnCompType, dsnCompStr, "update DMMast set iscancel=null where vochno='000001'")
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNext.PerformClick()
            Assert.Equal("OLD ONE", frm.remarks.Text)
            Assert.False(frm.isCancel.Visible)
            frm.cmdNext.PerformClick()
            Assert.True(frm.isCancel.Visible)
            ' A cancelled document can be neither edited nor deleted.
            Assert.False(frm.cmdEdt.Enabled Or frm.cmdDel.Enabled)
            frm.cmdNext.PerformClick()
            ' The extra Next stays on 000003, because 000004 belongs to branch 2.
            frm.cmdNext.PerformClick()
            Assert.Equal("000003", frm.vochno.Text)
            frm.cmdPrev.PerformClick()
            Assert.Equal("000002", frm.vochno.Text)
            ' With a 10-day limit, Previous from 000002 (1 day old) cannot reach 000001 (40 days
            ' old), so the form stays on 000002.
            sReportLimitDays = 10
            frm.cmdPrev.PerformClick()
            Assert.Equal("000002", frm.vochno.Text)
        End Using
    End Sub
End Class
