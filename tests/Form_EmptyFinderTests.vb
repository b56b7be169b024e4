''' <summary>
''' Drives Form_EmptyFinder through its own controls as a user does. Each test starts from a
''' cleared registry key and its own folder tree.
''' </summary>
Public Class Form_EmptyFinderTests
    Implements IDisposable
    Private Const KeyName As String = "SOFTWARE\gallaDex\Empty Folder Finder"
    ''' <summary>
    ''' Root is a random folder under the temp path, and each test instance gets its own. Dispose
    ''' deletes it with everything in it.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Every window NewWindow opens is kept here, including ones a test has closed, so Dispose can
    ''' release them all.
    ''' </summary>
    Private ReadOnly Forms As New List(Of Form_EmptyFinder)

    Public Sub New()
        ' False makes DeleteSubKeyTree do nothing when the key does not exist yet. Every test then
        ' sees the program as on its first start.
        Registry.CurrentUser.DeleteSubKeyTree(KeyName, False) 'Start from a cleared key
        Directory.CreateDirectory(Root)
    End Sub
    ''' <summary>
    ''' The windows are disposed first, and only then is Root deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Form As Form_EmptyFinder In Forms
            Form.Dispose()
        Next
        Directory.Delete(Root, True)
    End Sub
    Private Function NewWindow() As Form_EmptyFinder 'Opens the window as the program does
        Dim Form As New Form_EmptyFinder
        Forms.Add(Form)
        Form.Show()
        ' Pending window messages are handled here, so the test reads controls the window has
        ' finished setting up.
        Application.DoEvents()
        Return Form
    End Function
    Private Function Folder(ByVal name As String, ByVal files As Integer) As String 'Makes a folder holding a number of files
        Dim FolderPath As String = Path.Combine(Root, name)
        Directory.CreateDirectory(FolderPath)
        For Number As Integer = 1 To files
            ' The files are empty because only their count matters. For three files this writes
            ' 1.txt, 2.txt and 3.txt.
            File.WriteAllText(Path.Combine(FolderPath, Number & ".txt"), "")
        Next
        Return FolderPath
    End Function
    Private Function Stored(ByVal name As String) As String 'Reads a value back from the program's key
        ' GetValue returns an Object, and returning it as a String turns a stored integer into its
        ' text. That is why the default limits compare as "0".
        Return Registry.CurrentUser.OpenSubKey(KeyName).GetValue(name)
    End Function
    ''' <summary>
    ''' Runs an action that may open a modal dialog, and answers that dialog by clicking the button
    ''' with the given text, after fill has had its say. Returns what the dialog said, or Nothing
    ''' when no dialog opened.
    ''' </summary>
    Private Function Answer(ByVal buttonText As String, ByVal action As Action, Optional ByVal fill As Action(Of Form) = Nothing) As String
        Dim Said As String = Nothing
        ' A Windows Forms timer ticks through the message loop. While action is blocked in a modal
        ' dialog, that dialog's own loop keeps pumping, so this handler runs and can answer it.
        Dim Timer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler Timer.Tick, Sub()
                                   For Each Dialog As Form In Application.OpenForms
                                       ' Modal together with Visible picks out the dialog and
                                       ' skips the main window.
                                       If Dialog.Modal AndAlso Dialog.Visible Then
                                           ' The timer is stopped before answering, so a later
                                           ' tick cannot click a second dialog.
                                           Timer.Stop()
                                           ' This looks for a non-public instance field with that
                                           ' name on the dialog's class. If the field exists, its
                                           ' value is taken as the message; if not, the dialog's
                                           ' title text is used.
                                           Dim Message = Dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           Said = If(Message Is Nothing, Dialog.Text, Message.GetValue(Dialog))
                                           If fill IsNot Nothing Then fill(Dialog)
                                           ButtonOf(Dialog, buttonText).PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        ' The action runs synchronously. If it opens no dialog, nothing pumps messages before it
        ' returns, so the timer never ticks and Said stays Nothing.
        action()
        ' Disposing stops the timer, so it cannot answer a dialog opened by later code.
        Timer.Dispose()
        Return Said
    End Function
    Private Function ButtonOf(ByVal dialog As Form, ByVal text As String) As Button
        ' Mnemonic ampersands are stripped, so "&Yes" matches "Yes". First throws if no button has
        ' that text.
        Return ControlsOf(dialog).OfType(Of Button).First(Function(Button) Button.Text.Replace("&", "") = text)
    End Function
    ''' <summary>
    ''' The walk is depth first and yields each parent before its children. This reaches buttons and
    ''' boxes nested inside panels.
    ''' </summary>
    Private Iterator Function ControlsOf(ByVal parent As Control) As IEnumerable(Of Control) 'The controls inside a parent, at every depth
        For Each Child As Control In parent.Controls
            Yield Child
            For Each Inner As Control In ControlsOf(Child)
                Yield Inner
            Next
        Next
    End Function
    Private Sub Search(ByVal Form As Form_EmptyFinder, ByVal files As Integer, ByVal folders As Integer) 'Starts a search from Root and waits for its end
        Form.TextBox_Path.Text = Root
        Form.NumericUpDown1.Value = files
        Form.NumericUpDown2.Value = folders
        Form.Button_StartStop.PerformClick()
        ' The button reads "Stop" while a search runs.
        WaitWhile(Function() Form.Button_StartStop.Text = "Stop")
    End Sub
    Private Sub WaitWhile(ByVal condition As Func(Of Boolean))
        ' The wait is capped at 60 seconds. Past that it returns quietly, and the test's own
        ' asserts then report the failure.
        Dim Until As Date = Now.AddSeconds(60)
        While condition() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub Start_FirstStartShowsAndStoresDefaults()
        Dim Form = NewWindow()
        ' A cleared key gives the defaults: the path c:\ and both limits at 0.
        Assert.Equal({"c:\", "0", "0"}, {Form.TextBox_Path.Text, Form.NumericUpDown1.Value.ToString, Form.NumericUpDown2.Value.ToString})
        Assert.Equal({"c:\", "0", "0"}, {Stored("LastPath"), Stored("FileNum"), Stored("Folders")})
    End Sub

    <Fact>
    Public Sub Settings_ChangesAreShownByANewWindow()
        Dim Form = NewWindow()
        Form.TextBox_Path.Text = Root
        Form.NumericUpDown1.Value = 4
        ' Closing the window and opening a new one checks that the changed values went to the key.
        Form.Close()
        Dim Again = NewWindow()
        Assert.Equal({Root, "4", "0"}, {Again.TextBox_Path.Text, Again.NumericUpDown1.Value.ToString, Again.NumericUpDown2.Value.ToString})
        Again.NumericUpDown2.Value = 3 'The folder limit alone
        Again.Close()
        Assert.Equal(3D, NewWindow().NumericUpDown2.Value)
    End Sub

    <Fact>
    Public Sub Settings_HalfTypedPathIsNotStored()
        Dim Form = NewWindow()
        Form.TextBox_Path.Text = Root
        ' A path that does not exist leaves the stored value at the last existing path.
        Form.TextBox_Path.Text = Path.Combine(Root, "missing")
        Assert.Equal(Root, Stored("LastPath"))
    End Sub

    <Fact>
    Public Sub Folder_ChosenFolderIsShownAndStored()
        Dim Form = NewWindow()
        Dim Chosen As String = Folder("chosen", 0)
        ' The path is set in advance, so answering OK hands it back as the choice.
        Form.FolderBrowserDialog1.SelectedPath = Chosen
        Answer("OK", AddressOf Form.Button_Folder.PerformClick)
        Assert.Equal(Chosen, Form.TextBox_Path.Text)
        Assert.Equal(Chosen, Stored("LastPath"))
    End Sub

    <Fact>
    Public Sub Search_ListsFoldersWithinBothLimits()
        ' The tree here is empty with no files, two with 2 files and an empty inner folder, and
        ' three with 3 files.
        Dim Empty As String = Folder("empty", 0)
        Dim Two As String = Folder("two", 2)
        Dim Inner As String = Folder(Path.Combine("two", "inner"), 0)
        Dim Three As String = Folder("three", 3)
        Dim Form = NewWindow()
        ' Limits of 0 and 0 match only folders with no files and no subfolders. That means empty
        ' and two\inner, so the count is 2.
        Search(Form, 0, 0)
        Dim Results = Form.RichTextBox_Output.Text.Replace(vbCr, "").Split({vbLf & vbLf}, StringSplitOptions.None) 'Each result is followed by a blank line
        ' The trailing blank line leaves an empty last piece after the split. Sorting puts ""
        ' first.
        Assert.Equal({"", Empty & "\", Inner & "\"}, Results.OrderBy(Function(Result) Result))
        Assert.Equal("Folders Found: 2", Form.Label_Count.Text)
        Assert.Equal("Status: Idle", Form.Label_status.Text)
        Assert.True(Form.RichTextBox_Output.Visible)
        ' Limits of 2 files and 1 folder add two, which has 2 files and 1 subfolder. Three, with 3
        ' files, stays out. The count becomes 3.
        Search(Form, 2, 1)
        Assert.Contains(Two & "\", Form.RichTextBox_Output.Lines)
        Assert.DoesNotContain(Three & "\", Form.RichTextBox_Output.Lines)
        Assert.Equal("Folders Found: 3", Form.Label_Count.Text)
    End Sub

    <Fact>
    Public Sub Search_MissingPathStartsNothing()
        Dim Form = NewWindow()
        Form.TextBox_Path.Text = Path.Combine(Root, "missing")
        Assert.Equal("Please enter a valid path and try again.", Answer("OK", AddressOf Form.Button_StartStop.PerformClick))
        Assert.Equal("Start", Form.Button_StartStop.Text)
    End Sub

    <Fact>
    Public Sub Stop_EndsTheSearchAndShowsWhatWasFound()
        ' 3000 folders make the search last long enough to be stopped partway.
        For Number As Integer = 1 To 3000
            Folder(Number.ToString, 0)
        Next
        Dim Form = NewWindow()
        Form.TextBox_Path.Text = Root
        Form.Button_StartStop.PerformClick()
        ' Clicking the button during a search asks for confirmation, which is answered Yes.
        Answer("Yes", AddressOf Form.Button_StartStop.PerformClick)
        WaitWhile(Function() Form.Button_StartStop.Text = "Stop")
        Dim Found As String = Form.Label_Count.Text
        ' After a pause, the count is checked again to show the search has truly ended.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        Assert.Equal("Start", Form.Button_StartStop.Text)
        Assert.True(Form.RichTextBox_Output.Visible)
        Assert.Equal(Found, Form.Label_Count.Text)
        ' A count below 3000 shows the search stopped before it found every folder.
        Assert.NotEqual("Folders Found: 3000", Found)
    End Sub

    <Fact>
    Public Sub Save_WritesTheResultsAsRichText()
        Folder("empty", 0)
        Dim Form = NewWindow()
        Assert.Null(Answer("Save", AddressOf Form.Button_Save.PerformClick)) 'No results, no dialog
        Search(Form, 0, 0)
        Dim Saved As String = Path.Combine(Root, "results.rtf")
        ' fill types the target path into the save dialog's drop-down combo box, the one with
        ' DropDown style, before Save is clicked.
        Answer("Save", AddressOf Form.Button_Save.PerformClick, Sub(Dialog) ControlsOf(Dialog).OfType(Of ComboBox).First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Saved)
        Dim Written As String = File.ReadAllText(Saved)
        ' RTF content begins with {\rtf, so this shows rich text was written rather than plain
        ' text.
        Assert.StartsWith("{\rtf", Written)
        Assert.Contains("empty", Written)
    End Sub

    <Fact>
    Public Sub About_ShowsTheProductVersion()
        Dim Form = NewWindow()
        Dim Said As String = Answer("OK", AddressOf Form.AboutToolStripMenuItem.PerformClick)
        ' The message must begin with "Version:" and then at least a major and minor number.
        Assert.Matches("^Version: \d+\.\d+", Said)
    End Sub

    <Fact>
    Public Sub Print_LaysLongResultsOnSeveralPages()
        For Number As Integer = 1 To 100
            Folder(Number.ToString, 0)
        Next
        Dim Form = NewWindow()
        ' A PreviewPrintController draws the pages in memory, so no printer is needed.
        Form.PrintDocument1.PrintController = New PreviewPrintController
        Dim Pages As Integer = 0
        ' Each PrintPage event counts as one page.
        AddHandler Form.PrintDocument1.PrintPage, Sub() Pages += 1
        ' Printing with no results asks nothing and prints nothing.
        Assert.Null(Answer("Yes", AddressOf Form.Button_Print.PerformClick)) 'No results, nothing asked
        Assert.Equal(0, Pages)
        Search(Form, 0, 0)
        Answer("Yes", AddressOf Form.Button_Print.PerformClick)
        ' 100 result lines do not fit on one page.
        Assert.True(Pages > 1)
    End Sub
End Class
