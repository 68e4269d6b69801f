''' <summary>
''' Checks the find tab's list, read through Listed as its vochno column. The bulk insert adds 101
''' branch-1 documents numbered 000001 to 000101, the date falling as the number rises, so 000101 is
''' the oldest; only 100 appear, 000101 first, and the cancelled 000500 and branch 2's 000600 are
''' left out. Searching for 12 lists only 000012, and with AutoRefresh checked, changing the text
''' reruns the search without FindNow. Double-clicking the second row switches to the first tab with
''' 000032 and its remarks loaded.
''' </summary>
Public Class ListViewTests
    Public Sub New()
        ResetData()
    End Sub

    Private Function Listed(ByVal frm As DMUpdtDocs) As List(Of String)
        Return frm.FindGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("vochno").Value.ToString).ToList
    End Function

    <Fact>
    Public Sub FindNowListsAtMost100ByDateLeavingCancelledOut()
        Exec_SQL(dsnCompType, dsnCompStr, "insert into DMMast(brancode,vochtype,vochno,vochdate,iscancel) select 1,'DM',lpad(seq,6,'0'),date_add('2026-01-01',interval 200-seq day),0 from seq_1_to_101")
        AddDoc(1, "000500", #2025/01/01#, "CANCELLED", 1)
        AddDoc(2, "000600", #2025/01/01#, "OTHER BRANCH")
        Using frm As DMUpdtDocs = OpenForm()
            frm.TabControl1.SelectedTab = frm.TabPage2
            frm.FindNow.PerformClick()
            Dim docs As List(Of String) = Listed(frm)
            Assert.Equal(100, docs.Count)
            Assert.Equal("000101", docs(0))
            Assert.DoesNotContain("000500", docs)
            Assert.DoesNotContain("000600", docs)
        End Using
    End Sub

    <Fact>
    Public Sub FindNowWithPartOfANumberAndAutoSearch()
        AddDoc(1, "000011", #2026/12/01#, "")
        AddDoc(1, "000012", #2026/12/01#, "")
        AddDoc(1, "000021", #2026/12/01#, "")
        Using frm As DMUpdtDocs = OpenForm()
            frm.TabControl1.SelectedTab = frm.TabPage2
            frm.findvoch.Text = "12"
            frm.FindNow.PerformClick()
            Assert.Equal({"000012"}, Listed(frm))
            frm.AutoRefresh.Checked = True
            frm.findvoch.Text = "21"
            Assert.Equal({"000021"}, Listed(frm))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheDocument()
        AddDoc(1, "000031", #2026/12/01#, "FIRST")
        AddDoc(1, "000032", #2026/12/02#, "SECOND")
        Using frm As DMUpdtDocs = OpenForm()
            frm.TabControl1.SelectedTab = frm.TabPage2
            frm.FindNow.PerformClick()
            DoubleClickRow(frm.FindGrid, 1)
            Assert.Same(frm.TabPage1, frm.TabControl1.SelectedTab)
            Assert.Equal("000032", frm.vochno.Text)
            Assert.Equal("SECOND", frm.remarks.Text)
        End Using
    End Sub
End Class
