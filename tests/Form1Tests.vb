''' <summary>
''' Drives Form1 as a user does. All tests stand in this one class, so that xunit runs them one
''' after another on one thread: WinForms under Mono may not take forms on parallel threads.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xunit creates a new instance for each test, so every test gets its own empty folder under
    ''' the temp path, named with a GUID in "N" form.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "FreeRegEx.Tests." & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the folder recursively, together with every file a test wrote or saved into it.
        Directory.Delete(folder, True)
    End Sub

    Private Sub WriteFile(name As String, contents As String, encodingName As String)
        ' GetBytes writes no preamble, so the file holds only the encoded text with no BOM, and
        ' the form must read, for example, the EUC-KR bytes as they stand.
        File.WriteAllBytes(Path.Combine(folder, name), Encoding.GetEncoding(encodingName).GetBytes(contents))
    End Sub

    Private Function Search(form As FreeRegEx.Form1, folderText As String, filter As String, pattern As String) As DataTable
        form.tbFolder.Text = folderText
        form.tbFileFilter.Text = filter
        form.tbRegex.Text = pattern
        ' No button is pressed, so the form must search again each time one of these boxes
        ' changes; the grid is read only after the last change.
        Return form.dgData.DataSource
    End Function

    ''' <summary>The grid's rows as "File|Position|Match 0|...", sorted: GetFiles gives no fixed order.</summary>
    Private Function Rows(dt As DataTable) As String()
        ' Skip(1) leaves out the ID column, and ordinal sorting gives the same order on every
        ' platform.
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Skip(1))).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>Shows the form, clicks the button and accepts the dialog it opens, as Mono shows it.</summary>
    Private Sub ClickAndAccept(form As FreeRegEx.Form1, button As Button)
        ' The dialog opened by the click runs a modal loop on this thread, so the timer ticks
        ' inside it every 100 ms until a visible form other than the main one has an AcceptButton.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If open IsNot form AndAlso open.Visible AndAlso open.AcceptButton IsNot Nothing Then
                        ' The timer stops before the click, so a later tick cannot accept a second
                        ' dialog.
                        timer.Stop()
                        open.AcceptButton.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        form.Show()
        timer.Start()
        button.PerformClick()
        timer.Dispose()
    End Sub

    <Fact>
    Public Sub Browse_PutsTheChosenFolderIntoTheFolderBox()
        Using form As New FreeRegEx.Form1
            ' The path is preset so that accepting the dialog returns this folder.
            form.FolderBrowserDialog1.SelectedPath = folder
            ClickAndAccept(form, form.bnBrowse)
            Assert.Equal(folder, form.tbFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Search_ListsEveryMatchOfTheFilteredFilesAndClearsTheGridOnNone()
        WriteFile("a.txt", "id=12" & vbCrLf & "name=alpha", "ASCII")
        WriteFile("b.txt", "이름=홍길동", "EUC-KR")
        WriteFile("c.log", "id=99", "ASCII")
        Using form As New FreeRegEx.Form1
            ' The filter is a regex, so c.log is left out. In a.txt, "id=12" plus CRLF takes 7
            ' characters, so "name=alpha" starts at Position 7.
            Dim dt = Search(form, folder, "\.txt$", "(\w+)=(\w+)")
            Assert.Equal({"ID", "File", "Position", "Match 0", "Match 1", "Match 2"}, dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            Assert.Equal({"a.txt|0|id=12|id|12", "a.txt|7|name=alpha|name|alpha", "b.txt|0|이름=홍길동|이름|홍길동"}, Rows(dt))
            form.tbRegex.Text = "nowhere=(\d+)"
            ' The grid's source is cleared when nothing matches, and also when the pattern is
            ' empty.
            Assert.Null(form.dgData.DataSource)
            form.tbRegex.Text = ""
            Assert.Null(form.dgData.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub Search_WithTheDefaultFilterTakesEveryFile()
        WriteFile("a.txt", "id=12", "ASCII")
        WriteFile("c.log", "id=99", "ASCII")
        Using form As New FreeRegEx.Form1
            form.tbFolder.Text = folder
            form.tbRegex.Text = "id=(\d+)"
            Assert.Equal({"a.txt|0|id=12|12", "c.log|0|id=99|99"}, Rows(form.dgData.DataSource))
        End Using
    End Sub

    <Fact>
    Public Sub Errors_GoToTheStatusBoxAndThrowNothing()
        WriteFile("a.txt", "id=12", "ASCII")
        Dim missing = Path.Combine(folder, "missing")
        ' Each expected exception is produced by .NET from the same bad input, so the message is
        ' not hard-coded; "*" fails because the filter is parsed as a regex.
        Dim cases As (String(), Exception)() = {
            ({"", ".*", "id"}, Assert.Throws(Of ArgumentException)(Function() New DirectoryInfo(""))),
            ({missing, ".*", "id"}, Assert.Throws(Of DirectoryNotFoundException)(Function() New DirectoryInfo(missing).GetFiles())),
            ({folder, ".*", "id=("}, Assert.Throws(Of ArgumentException)(Function() New RegularExpressions.Regex("id=("))),
            ({folder, "*", "id"}, Assert.Throws(Of ArgumentException)(Function() New RegularExpressions.Regex("*")))}
        For Each c In cases
            Using form As New FreeRegEx.Form1
                Search(form, c.Item1(0), c.Item1(1), c.Item1(2))
                ' The status text must begin with the runtime's message.
                Assert.StartsWith(c.Item2.Message, form.tbStatus.Text)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Save_WritesTheGridAsTabSeparatedLinesWithoutID()
        ' "id=12 " is 6 characters long, so the second match is at Position 6.
        WriteFile("a.txt", "id=12 id=345", "ASCII")
        Dim saved = Path.Combine(folder, "saved.tsv")
        Using form As New FreeRegEx.Form1
            Search(form, folder, "\.txt$", "id=(\d+)")
            form.SaveFileDialog1.FileName = saved
            ClickAndAccept(form, form.bnSave)
        End Using
        ' The file is read after the form is disposed. Every cell, the last one included, is
        ' followed by a tab, and each row ends with CRLF.
        Assert.Equal("a.txt" & vbTab & "0" & vbTab & "id=12" & vbTab & "12" & vbTab & vbCrLf &
                     "a.txt" & vbTab & "6" & vbTab & "id=345" & vbTab & "345" & vbTab & vbCrLf, File.ReadAllText(saved))
    End Sub

End Class
