''' <summary>
''' InsertUpdateData runs a command built by the caller: the first run returns True and stores the
''' row for branch 2, and repeating the same insert returns False and leaves a duplicate-key message
''' in sErrMessage.
''' </summary>
Public Class InsertUpdateDataTests
    <Fact>
    Public Sub RunsTheCommandWithItsParametersOrReportsTheError()
        ResetData()
        Using frm As New DMUpdtDocs, cmd As New SqlClient.SqlCommand("insert into DMMast(brancode,vochtype,vochno,remarks) values (@brancode,'DM',@vochno,@remarks)")
            cmd.Parameters.AddWithValue("@brancode", 2)
            cmd.Parameters.AddWithValue("@vochno", "000009")
            cmd.Parameters.AddWithValue("@remarks", "HANDED IN")
            Assert.True(frm.InsertUpdateData(cmd))
            Assert.Equal("HANDED IN", Doc(2, "000009")("remarks"))
            Assert.False(frm.InsertUpdateData(cmd))
            Assert.Contains("Duplicate", sErrMessage)
        End Using
    End Sub
End Class
