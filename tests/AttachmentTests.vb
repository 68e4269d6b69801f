''' <summary>
''' Exercises attaching, clearing and viewing a document's file against the test database and the
''' FTP folder. Each test starts from a reset database and a fresh temporary Report.txt whose text
''' includes the current ticks, so a copy left by an earlier run cannot match. Picking the file
''' copies it into the documents folder under the startup path and shows its name; saving uploads it
''' as 1_DM_000001_Report.txt and stores the name in capitals. A cancelled second pick keeps the
''' name and Clear empties it. View must download the stored file in place of a deleted local copy,
''' and with FTP_HostName pointed at another port it shows an error dialog with text.
''' </summary>
Public Class AttachmentTests
    Private sPicked As String = IO.Path.Combine(IO.Path.GetTempPath, "dmdocs-test", "Report.txt")

    Public Sub New()
        ResetData()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sPicked))
        IO.File.WriteAllText(sPicked, "attached " & Now.Ticks)
    End Sub

    <Fact>
    Public Sub PickCopiesTheFileAndSaveUploadsIt()
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNew.PerformClick()
            Answer(Sub() frm.PickFile.PerformClick(), sPicked)
            Assert.Equal("Report.txt", frm.docname.Text)
            Assert.Equal(IO.File.ReadAllText(sPicked), IO.File.ReadAllText(IO.Path.Combine(sStartupPath, "documents", "Report.txt")))
            Dim texts As List(Of String) = Answer(Sub() frm.cmdSav.PerformClick(), "OK")
            Assert.Contains("successfully uploaded", texts.Single)
        End Using
        Assert.Equal(IO.File.ReadAllText(sPicked), IO.File.ReadAllText(IO.Path.Combine(FtpFolder, "1_DM_000001_Report.txt")))
        Assert.Equal("REPORT.TXT", Doc(1, "000001")("docname"))
    End Sub

    <Fact>
    Public Sub CancelKeepsAndClearEmptiesTheName()
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNew.PerformClick()
            Answer(Sub() frm.PickFile.PerformClick(), sPicked)
            Answer(Sub() frm.PickFile.PerformClick(), "Cancel")
            Assert.Equal("Report.txt", frm.docname.Text)
            frm.cmdClear.PerformClick()
            Assert.Equal("", frm.docname.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ViewDownloadsTheFileOrShowsTheError()
        AddDoc(1, "000001", #2026/12/01#, "WITH FILE")
        Exec_SQL(dsnCompType, dsnCompStr, "update DMMast set docname='REPORT.TXT'")
        IO.File.Copy(sPicked, IO.Path.Combine(FtpFolder, "1_DM_000001_Report.txt"), True)
        Using frm As DMUpdtDocs = OpenForm()
            frm.cmdNext.PerformClick()
            Dim sLocal As String = IO.Path.Combine(sStartupPath, "documents", "1_DM_000001_REPORT.TXT")
            IO.File.Delete(sLocal)
            Record.Exception(Sub() frm.cmdView.PerformClick())  'opening the file fails under Mono 6.8
            Assert.Equal(IO.File.ReadAllBytes(sPicked), IO.File.ReadAllBytes(sLocal))
            FTP_HostName = "ftp://127.0.0.1:1"
            Assert.NotEqual("", Answer(Sub() frm.cmdView.PerformClick(), "OK").Single)
        End Using
    End Sub
End Class
