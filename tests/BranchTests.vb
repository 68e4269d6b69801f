''' <summary>
''' Switches branch through the look-up list: picking 2 shows "2 - NORTH" and blanks the open
''' document, Next then reaches branch 2's document, Esc keeps both the branch and the document, and
''' the find tab lists only branch 2's number.
''' </summary>
Public Class BranchTests
    Public Sub New()
        ResetData()
    End Sub

    <Fact>
    Public Sub SwitchBranchPicksAnotherOrKeepsOnEsc()
        AddDoc(1, "000001", #2026/12/01#, "HEAD OFFICE DOC")
        AddDoc(2, "000004", #2026/12/01#, "NORTH DOC")
        Using frm As DMUpdtDocs = OpenForm("1111", "1", "000001")
            Answer(Sub() frm.cmdSwBranch.PerformClick(), "2")
            Assert.Equal("2 - NORTH", frm.cmdSwBranch.Text)
            Assert.Equal("", frm.remarks.Text)
            frm.cmdNext.PerformClick()
            Assert.Equal("NORTH DOC", frm.remarks.Text)
            Answer(Sub() frm.cmdSwBranch.PerformClick(), "Esc")
            Assert.Equal("2 - NORTH", frm.cmdSwBranch.Text)
            Assert.Equal("NORTH DOC", frm.remarks.Text)
            frm.TabControl1.SelectedTab = frm.TabPage2
            frm.FindNow.PerformClick()
            Assert.Equal("000004", frm.FindGrid.Rows.Cast(Of DataGridViewRow).Single.Cells("vochno").Value)
        End Using
    End Sub
End Class
