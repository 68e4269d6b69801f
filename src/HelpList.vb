'The look-up's list: Enter or a double-click picks the current row, Esc closes it with nothing picked.
Public Class HelpList
    Inherits Form
    ''' <summary>
    ''' Read-only, one full row at a time and no blank new-row line, so CurrentRow is either a data
    ''' row or Nothing.
    ''' </summary>
    Friend WithEvents HelpGrid As New DataGridView
    Private mRetField As String
    Private mCurValue As String
    ''' <summary>
    ''' Stays "" until PickRow sets it; HelpShow reads it only when the dialog closed with OK.
    ''' </summary>
    Public mRetValue As String = ""

    Public Sub New(ByVal dtData As DataTable, ByVal sRetField As String, ByVal sCurValue As String)
        mRetField = sRetField
        mCurValue = sCurValue
        With HelpGrid
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .DataSource = dtData
        End With
        Controls.Add(HelpGrid)
        Size = New Size(400, 300)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
    End Sub

    Private Sub HelpList_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For Each row As DataGridViewRow In HelpGrid.Rows
            ' Makes the matching row current so that Enter on opening keeps the old value; if
            ' several rows match the last one wins, and with none the grid keeps its default row.
            If Trim(row.Cells(mRetField).Value.ToString) = Trim(mCurValue) Then HelpGrid.CurrentCell = row.Cells(0)
        Next
    End Sub

    ''' <summary>
    ''' Runs before the grid handles keys, so Enter picks the row rather than moving down one.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                PickRow()
                Return True
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub HelpGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles HelpGrid.CellDoubleClick
        ' Row index -1 is the header row, so double-clicking a header picks nothing.
        If e.RowIndex >= 0 Then PickRow()
    End Sub

    Private Sub PickRow()
        ' With an empty list Enter does nothing and the dialog stays open.
        If HelpGrid.CurrentRow Is Nothing Then Exit Sub
        mRetValue = Trim(HelpGrid.CurrentRow.Cells(mRetField).Value.ToString)
        DialogResult = DialogResult.OK
    End Sub
End Class
