Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
'The values the system's menu program sets before it opens a module, and the data and FTP routines the module calls.
Public Module ModCommon
    ''' <summary>
    ''' Start fills these by matching each settings key to a field name and converting the text to
    ''' the field's type; the form and the routines below read them as shared state.
    ''' </summary>
    Public sComponentPath As String = ""
    Public sStartupPath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public sUserId As String = ""
    Public sUserType As String = ""
    Public sAccess As String = ""
    Public sBranCode As String = ""
    Public sFormpara As String = ""
    Public sLinkDoc As String = ""
    Public sLinkBranch As String = ""
    Public sDtQuery As String = "yyyy/MM/dd"
    Public sEdtdateAlow As Integer = 0
    Public sReportLimitDays As Integer = 0
    Public sSalesratedisable As Integer = 0
    Public sCommCode As String = ""
    Public sRetailDiscLimit As Double = 0
    ''' <summary>
    ''' Holds the message of the last failed GetData; a later success leaves it in place.
    ''' </summary>
    Public sErrMessage As String = ""
    ''' <summary>
    ''' "MYSQL", in any case and with spaces trimmed, selects the MySQL client in OpenCommand; any
    ''' other value selects the SQL Server client.
    ''' </summary>
    Public dsnCompType As String = "MYSQL"
    Public dsnCompStr As String = ""
    Public FTP_HostName As String = ""
    Public FTP_UserName As String = ""
    Public FTP_Password As String = ""

    '///////////////////// data routines: parameters go as name, value pairs ///////////////////////

    Private Function OpenCommand(ByVal sCompType As String, ByVal sCompStr As String, ByVal sQuery As String, ByVal aParams() As Object) As DbCommand
        ' Returns a command whose connection is already open; the caller owns both, which is why
        ' GetData and Exec_SQL dispose the connection as well as the command.
        Dim cn As DbConnection
        If UCase(Trim(sCompType)) = "MYSQL" Then
            cn = New MySqlConnection(sCompStr)
            ' T-SQL isnull( becomes ifnull(; the word boundary leaves names such as myisnull(
            ' alone.
            sQuery = Regex.Replace(sQuery, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
            Dim mTop As Match = Regex.Match(sQuery, "^(\s*select\s+)top\s+(\d+)\s+", RegexOptions.IgnoreCase)
            ' A leading select top is moved to the end: "select top 100 * from DMMast order by
            ' vochno" becomes "select * from DMMast order by vochno limit 100".
            If mTop.Success Then sQuery = mTop.Groups(1).Value & sQuery.Substring(mTop.Length) & " limit " & mTop.Groups(2).Value
        Else
            cn = New SqlClient.SqlConnection(sCompStr)
        End If
        Dim cmd As DbCommand = cn.CreateCommand
        cmd.CommandText = sQuery
        ' Pairs are read as name then value: four items give i = 0 and 2, an empty list gives no
        ' pass, and an odd last item is skipped.
        For i As Integer = 0 To UBound(aParams) - 1 Step 2
            Dim prm As DbParameter = cmd.CreateParameter
            prm.ParameterName = aParams(i)
            prm.Value = aParams(i + 1)
            cmd.Parameters.Add(prm)
        Next
        cn.Open()
        Return cmd
    End Function

    Public Function GetData(ByVal sCompType As String, ByVal sCompStr As String, ByVal sQuery As String, ByVal ParamArray aParams() As Object) As DataTable
        Dim dt As New DataTable
        ' Errors are caught below, so an empty table can mean either no rows or a failure recorded
        ' in sErrMessage.
        Try
            Using cmd As DbCommand = OpenCommand(sCompType, sCompStr, sQuery, aParams)
                Using cmd.Connection
                    dt.Load(cmd.ExecuteReader)
                End Using
            End Using
        Catch ex As Exception
            sErrMessage = ex.Message
        End Try
        Return dt
    End Function

    Public Function Exec_SQL(ByVal sCompType As String, ByVal sCompStr As String, ByVal sQuery As String, ByVal ParamArray aParams() As Object) As String
        Try
            Using cmd As DbCommand = OpenCommand(sCompType, sCompStr, sQuery, aParams)
                Using cmd.Connection
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' Returns the message instead of setting sErrMessage; "" means success.
            Return ex.Message
        End Try
        Return ""
    End Function

    Public Function Check_TranExist(ByVal sCompType As String, ByVal sCompStr As String, ByVal sTable As String, ByVal sCond As String) As Boolean
        ' Table and condition are pasted into the SQL text, not passed as parameters; a failed
        ' query gives an empty table and so False.
        Return GetData(sCompType, sCompStr, "Select 1 from " & sTable & " where " & sCond).Rows.Count > 0
    End Function

    Public Function GetADBranches(ByVal sBrancode As String) As DataTable
        ' Val turns the code into a number, so an empty or non-numeric code looks for branch 0.
        Return GetData(dsnCompType, dsnCompStr, "Select * from ADBranches where brancode=@brancode", "@brancode", Val(sBrancode))
    End Function

    'next Reference # of a branch and type, cancelled documents included
    Public Function ChckDMVno(ByVal dVochdate As Date, ByVal sVochtype As String, ByVal lBrancode As Long) As String
        ' The maximum covers every document of the branch and type, cancelled ones too, so a
        ' cancelled number is not handed out again.
        Dim rs1 As DataTable = GetData(dsnCompType, dsnCompStr, "Select max(vochno) as vochno from DMMast where brancode=@brancode and vochtype=@vochtype", "@brancode", lBrancode, "@vochtype", sVochtype)
        Dim lLast As Long = 0
        If rs1.Rows.Count > 0 Then
            ' No documents give a NULL maximum and so 000001; a stored 000005 gives Val 5 and
            ' returns 000006.
            If IsDBNull(rs1.Rows(0)("vochno")) Then Else lLast = Val(rs1.Rows(0)("vochno"))
        End If
        Return Format(lLast + 1, "000000")
    End Function

    '///////////////////// look-up ///////////////////////

    'shows the list of a help id and returns the picked row's sRetField, or "" when none is picked
    Public Function HelpShow(ByVal sHelpId As String, ByVal sFormName As String, ByVal sCurValue As String, ByVal sRetField As String, ByVal lBrancode As Long) As String
        Dim dt As DataTable
        ' Only brancode has a list; any other help id returns "" without showing anything.
        Select Case LCase(Trim(sHelpId))
            Case "brancode"
                dt = GetData(dsnCompType, dsnCompStr, "Select brancode,brandesc from ADBranches order by brancode")
            Case Else
                Return ""
        End Select
        Using frm As New HelpList(dt, sRetField, sCurValue)
            frm.Text = "Select " & sHelpId
            If frm.ShowDialog() <> DialogResult.OK Then Return ""
            Return frm.mRetValue
        End Using
    End Function

    '///////////////////// FTP ///////////////////////

    Public Function UploadFile(ByVal sLocalFile As String, ByVal sRemoteFile As String, ByVal sUser As String, ByVal sPassword As String) As String
        Try
            ' sRemoteFile is the full remote address; like DownloadFile, this returns "" on
            ' success or the error message.
            My.Computer.Network.UploadFile(sLocalFile, sRemoteFile, sUser, sPassword)
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    Public Function DownloadFile(ByVal sLocalFile As String, ByVal sRemoteFile As String, ByVal sUser As String, ByVal sPassword As String) As String
        Try
            ' No progress window, a 100000 ms timeout, and an existing local file is overwritten.
            My.Computer.Network.DownloadFile(sRemoteFile, sLocalFile, sUser, sPassword, False, 100000, True)
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function
End Module
