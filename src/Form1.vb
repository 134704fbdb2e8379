' Lets the user pick a folder and search its files with a regular expression typed into tbRegex,
' showing every match in the dgData grid. Each keystroke in tbRegex reads files whose names match
' the tbFileFilter pattern, decodes them as EUC-KR and collects one row per match into a
' DataTable. The search handler binds that table to the grid, and bnSave_Click reads it back from
' the grid. It writes the table out as tab-separated text. The folder and filter should be set
' before the pattern is typed, because only tbRegex triggers a search.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class Form1

    Private Sub bnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnBrowse.Click
        ' Show the FolderBrowserDialog.
        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()
        If result = DialogResult.OK Then
            tbFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and rescans the whole folder. Half-typed patterns, bad filters, an
    ''' empty or missing folder path and unreadable files throw, and the error is shown in tbStatus.
    ''' </summary>
    Private Sub tbRegex_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRegex.TextChanged
        Try
            Dim dirInfo As New DirectoryInfo(tbFolder.Text)
            Dim files As FileInfo() = dirInfo.GetFiles()
            Dim i As Integer
            Dim fileInfo As FileInfo
            Dim fileMatch As Match
            Dim g As Group
            ' This stays Nothing until some file yields a match, so a search with no hits sets the
            ' grid's DataSource to Nothing and clears it.
            Dim dt As DataTable = Nothing
            For Each fileInfo In files
                ' The filter is a regular expression that may match anywhere in the name. It is
                ' not a wildcard. An empty pattern would match at every position, so no file is read.
                fileMatch = Regex.Match(fileInfo.Name, tbFileFilter.Text)
                If fileMatch.Success AndAlso tbRegex.Text <> "" Then
                    Dim sr As StreamReader = New StreamReader(fileInfo.OpenRead(), System.Text.Encoding.GetEncoding("EUC-KR"))
                    Dim contents As String = sr.ReadToEnd
                    sr.Close()
                    sr.Dispose()
                    Dim matchCollection As MatchCollection
                    matchCollection = Regex.Matches(contents, tbRegex.Text)
                    If matchCollection.Count > 0 Then
                        If dt Is Nothing Then
                            dt = New DataTable
                            dt.Columns.Add("ID", Type.GetType("System.Int32"))
                            dt.Columns.Add("File", Type.GetType("System.String"))
                            dt.Columns.Add("Position", Type.GetType("System.String"))
                            ' ID numbers itself and fills column 0, which is why rows below start
                            ' writing at index 1.
                            dt.Columns("ID").AutoIncrement = True
                            i = 0
                            ' Match columns come from the first match's groups, and group 0 is the
                            ' whole match. For example, a pattern with two capture groups gives
                            ' Match 0, Match 1 and Match 2, filling columns 3 to 5. Every match of
                            ' the same pattern has the same group count, so the columns fit.
                            For Each g In matchCollection(0).Groups
                                dt.Columns.Add("Match " & i, Type.GetType("System.String"))
                                i += 1
                            Next
                        End If
                        For Each fileMatch In matchCollection
                            Dim row As DataRow = dt.NewRow
                            row.Item(1) = fileInfo.Name
                            ' This is a character offset into the decoded text, and it is stored
                            ' in a String column.
                            row.Item(2) = fileMatch.Index
                            i = 3
                            For Each g In fileMatch.Groups
                                row.Item(i) = g.Value
                                i += 1
                            Next
                            dt.Rows.Add(row)
                        Next
                    End If
                End If
            Next
            dgData.DataSource = dt
        Catch ex As Exception
            tbStatus.Text = ex.Message
            ' The stack trace follows the message with no separator.
            tbStatus.AppendText(ex.StackTrace)
        End Try
    End Sub

    Private Sub bnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnSave.Click
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Dim dt As DataTable
            ' This is Nothing when the last search found nothing, and an empty file is then
            ' written.
            dt = dgData.DataSource
            Dim sw As StreamWriter = New System.IO.StreamWriter(SaveFileDialog1.OpenFile)
            If dt IsNot Nothing Then
                Dim row As DataRow
                For Each row In dt.Rows
                    Dim i As Integer
                    ' The loop skips the ID column. Each value is followed by a tab, including the
                    ' last one in a row.
                    For i = 1 To dt.Columns.Count - 1
                        sw.Write(Convert.ToString(row(i)))
                        sw.Write(vbTab)
                    Next
                    sw.Write(vbCrLf)
                Next
            End If
            sw.Close()
            sw.Dispose()
        End If
    End Sub

End Class
