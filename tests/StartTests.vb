''' <summary>
''' Checks what the form shows on opening: a title built from the menu description, company, user
''' and a release number; the branch button as code and name; and buttons enabled by sAccess, with
''' all three enabled for 1111 with a linked document and none for 0000. A linked branch and number
''' open that document with its date and remarks.
''' </summary>
Public Class StartTests
    Public Sub New()
        ResetData()
    End Sub

    <Fact>
    Public Sub OpensWithTitleBranchAndRights()
        Using frm As DMUpdtDocs = OpenForm("1111")
            Assert.Equal("Update Documents @ TEST CO (TESTER) Rel. 1.0.0.0", frm.Text)
            Assert.Equal("1 - HEAD OFFICE", frm.cmdSwBranch.Text)
            Assert.True(frm.cmdNew.Enabled)
        End Using
        AddDoc(1, "000001", #2026/12/01#, "FIRST")
        Using frm As DMUpdtDocs = OpenForm("1111", "1", "000001")
            Assert.True(frm.cmdEdt.Enabled And frm.cmdDel.Enabled)
        End Using
        Using frm As DMUpdtDocs = OpenForm("0000", "1", "000001")
            Assert.False(frm.cmdNew.Enabled Or frm.cmdEdt.Enabled Or frm.cmdDel.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OpensTheLinkedDocument()
        AddDoc(2, "000007", #2026/11/30#, "LINKED REMARKS")
        Using frm As DMUpdtDocs = OpenForm("1111", "2", "000007")
            Assert.Equal("2 - NORTH", frm.cmdSwBranch.Text)
            Assert.Equal(#2026/11/30#, frm.vochdate.Value.Date)
            Assert.Equal("LINKED REMARKS", frm.remarks.Text)
        End Using
    End Sub
End Class
