Imports System.IO                       'Imports the input output library
Imports System.Text                     'Imports the text library
Imports Microsoft.Win32                 'Imports the microsoft registery
Imports System.Threading               'Imports threading

''' <summary>
''' Lists folders under the chosen path whose file and subfolder counts are within the two limits.
''' The scan runs on its own thread, and Timer1 restores the form once ThreadRunning goes back to
''' False.
''' </summary>
Public Class Form_EmptyFinder
    ''' <summary>
    ''' Load sets TextBox_Path and the NumericUpDowns, which fires their change events. Without this
    ''' flag, UpdateREG would save FileNum and Folders while the controls still hold 0, before the
    ''' stored values are read.
    ''' </summary>
    Private ApplicationLoaded As Boolean = False 'Used to make sure that the application finished loading before updating the registry file
    ''' <summary>
    ''' Shared by the UI and the search thread. The search loop reads it once per folder, so
    ''' clearing it ends the scan at the next folder.
    ''' </summary>
    Private ThreadRunning As Boolean = False 'Ussed to check the status of the thread to stop it from conflicting
    Private SearchThread As Threading.Thread ' Variable will contain the thread used by this application
    Private StringToPrint As String
    Private Sub Status(ByVal text As String) 'Function that updates the status label on the main form
        If Label_status.InvokeRequired Then
            ' Invoke waits until the UI thread has set the label, so the search thread never
            ' touches the control itself.
            Me.Invoke(New ContextCallback(AddressOf Status), text)
        Else
            Label_status.Text = text
        End If
    End Sub 'Updates the status label on the main form
    Private Sub Count(ByVal text As String) 'Function thta updates the count label on the main form
        If Label_Count.InvokeRequired Then
            Me.Invoke(New ContextCallback(AddressOf Count), text)
        Else
            Label_Count.Text = "Folders Found: " & text
        End If
    End Sub 'Updates the count label on the main form
    Private Sub Ouput(ByVal text As String) 'Function that outputs the result
        If RichTextBox_Output.InvokeRequired Then
            Me.Invoke(New ContextCallback(AddressOf Ouput), text)
        Else
            ' Each result is followed by a blank line. Appending rebuilds the whole text each
            ' time, so each call costs more as the list grows.
            RichTextBox_Output.Text &= text + vbCrLf + vbCrLf
        End If
    End Sub 'Updates the output data on the rich text box on the main form
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click 'About button clicked
        Dim VersionInfo As System.Diagnostics.FileVersionInfo
        VersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        MsgBox("Version: " & VersionInfo.ProductVersion.ToString)
    End Sub 'About button clicked - Display program information
    Private Sub Form_EmptyFinder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load 'Form load command
        Dim RegistryKey As RegistryKey 'Variable that contains the registery data
        ' CreateSubKey opens a key that already exists instead of failing, so these steps are
        ' repeated safely on every start.
        RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", True) 'Opens the software key
        RegistryKey.CreateSubKey("gallaDex") 'Creates the gallaDex subkey
        RegistryKey.Close()
        RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\gallaDex", True) 'Opens the gallaDex subkey
        RegistryKey.CreateSubKey("Empty Folder Finder") 'Creates the program subkey
        RegistryKey.Close()
        RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\gallaDex\Empty Folder Finder", True) 'Open the gallaDex Folder Finder subkey
        ' GetValue returns Nothing when the value has never been written.
        If IsNothing(RegistryKey.GetValue("LastPath")) Then 'Create the value if it does not exist and display the default path
            RegistryKey.SetValue("LastPath", "c:\") 'Set the default path
            TextBox_Path.Text = "c:\" 'Display the default path in the programs path box
        Else
            Dim StringTemp As String = RegistryKey.GetValue("LastPath") 'Create a temp string to store the data
            TextBox_Path.Text = StringTemp 'Display the contents of the registry file
        End If
        If IsNothing(RegistryKey.GetValue("FileNum")) Then 'Create the value if it does not exist and set the file number to 0
            RegistryKey.SetValue("FileNum", "0") 'Set the default file num
            NumericUpDown1.Value = 0
        Else
            Dim StringTemp As String = RegistryKey.GetValue("FileNum") 'Create a temp string to store the data
            ' The count is stored as text. It must parse, and it must fit the control's Minimum
            ' and Maximum, or setting Value throws.
            NumericUpDown1.Value = Decimal.Parse(StringTemp)
        End If
        If IsNothing(RegistryKey.GetValue("Folders")) Then 'Create the value if it does not exist and set the folder number to 0
            RegistryKey.SetValue("Folders", "0") 'Set the default folder num
            NumericUpDown2.Value = 0
        Else
            Dim StringTemp As String = RegistryKey.GetValue("Folders") 'Create a temp string to store the data
            NumericUpDown2.Value = Decimal.Parse(StringTemp)
        End If
        RegistryKey.Close()
        ApplicationLoaded = True
    End Sub 'Form load command
    Private Sub UpdateREG() 'Procedure that updates the registry on change
        If ApplicationLoaded Then 'Check if the application finished loading before updating the registry
            Dim RegistryKey As RegistryKey 'Variable that contains the registery data
            RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\gallaDex\Empty Folder Finder", True) 'Open the gallaDex Folder Finder subkey
            RegistryKey.SetValue("LastPath", TextBox_Path.Text) 'Update the LastPath registery key
            RegistryKey.SetValue("FileNum", NumericUpDown1.Value.ToString) 'Update the FileNum registery key
            RegistryKey.SetValue("Folders", NumericUpDown2.Value.ToString) 'Update the Folders registery key
            RegistryKey.Close() 'Close the registery file
        End If
    End Sub 'Procedure that updates the registry on change
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged 'Event thta occurs when the number in the file num changes
        UpdateREG()
    End Sub 'Event thta occurs when the number in the file num changes
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged 'Event that occurs when the number in the folder num changes
        UpdateREG()
    End Sub 'Event that occurs when the number in the folder num changes
    Private Sub TextBox_Path_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Path.TextChanged
        ' Only paths that exist are saved, so a half-typed path never replaces the last good one.
        If My.Computer.FileSystem.DirectoryExists(TextBox_Path.Text) Then
            UpdateREG()
        End If
    End Sub 'Updates the registry file for path
    Private Sub Button_Folder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Folder.Click 'Event that occurs when the user clicks the browse button
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox_Path.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub 'Event that occurs when the user clicks the browse button
    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click 'Event that occurs when the user clicks on the save button
        If Len(RichTextBox_Output.Text) > 0 Then
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Len(SaveFileDialog1.FileName) > 0 Then
                    ' With no file type given, SaveFile writes rich text.
                    RichTextBox_Output.SaveFile(SaveFileDialog1.FileName)
                End If
            End If
        End If
    End Sub 'Event that occurs when the user clicks on the save button
    Private Sub Button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Print.Click 'Event that occurs when the user clicks the print button
        If Len(RichTextBox_Output.Text) > 0 Then 'CHeck if the string contains text
            Dim Response As DialogResult
            Response = MessageBox.Show("Are you sure you want to print?", "Empty Folder - Printout", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) 'Ask the user if they want ot preint the file. This will avoid misfires
            If Response = Windows.Forms.DialogResult.Yes Then 'Check if the user wanted to print the file
                StringToPrint = RichTextBox_Output.Text 'Set the string to print value
                PrintDocument1.Print() 'Print the file
            End If
        End If
    End Sub 'Event that occurs when the user clicks the print button
    ''' <summary>
    ''' Called once per page. StringToPrint is cut down after each page, so the next call starts
    ''' where this one stopped. Button_Print resets it to the full text.
    ''' </summary>
    Private Sub prnDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage 'Event that is called to print until all the characters have been printed
        Dim stringForPage As String
        Dim charsFitted As Integer
        Dim linesFilled As Integer
        Dim StringFormat As New StringFormat
        Dim PrintFont As New Font("Verdana", 5)

        ' Make a RectangleF structure the size of the
        ' PrintDocument page size.
        Dim rectPrintingArea As New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)

        ' Make a SizeF structure the size of the
        ' PrintDocument page size.
        Dim sizeMeasurementArea As New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))

        ' Use StringFormat to wrap words.
        StringFormat.Trimming = StringTrimming.Word

        ' Determine how many characters can be printed per sheet. 
        e.Graphics.MeasureString(StringToPrint, PrintFont, sizeMeasurementArea, StringFormat, charsFitted, linesFilled)

        ' Draw string to sheet.
        stringForPage = StringToPrint.Substring(0, charsFitted)
        e.Graphics.DrawString(stringForPage, PrintFont, Brushes.Black, rectPrintingArea, StringFormat)

        ' Setting HasMorePages to True makes the PrintDocument raise PrintPage again for the
        ' remaining text.
        If charsFitted < StringToPrint.Length Then
            StringToPrint = StringToPrint.Substring(charsFitted)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        StringFormat.Dispose() 'Each page makes its own format and font
        PrintFont.Dispose()
    End Sub 'Event to print the document
    ''' <summary>
    ''' Walks the tree depth first with its own stack instead of recursion. Subfolders are popped in
    ''' reverse of their listing order.
    ''' </summary>
    Private Sub StartSearching() 'Function that performs the searching
        Try
            Dim foundCount As Integer = 0
            Dim stack As Stack(Of String) = New Stack(Of String)()
            stack.Push(Me.Invoke(New Func(Of String)(Function() TextBox_Path.Text))) 'Read on the UI thread, which owns the text box

            'While there are items on the stack
            While stack.Count > 0
                If ThreadRunning = False Then
                    Exit Sub
                End If
                Dim currentDir As String = stack.Pop()
                Status("Status: Current Dir - " & currentDir)

                'Check if the folder contains the max number of files and is below the folder count
                Try
                    'Count the number of folders and files in the folders
                    Dim FileCount As Integer = Directory.GetFiles(currentDir).Length 'Count the files in the folder
                    Dim FolderCount As Integer = Directory.GetDirectories(currentDir).Length 'Count the folders in the folder

                    ' Same as FileCount <= limit and FolderCount <= limit. With both limits at 0,
                    ' only folders with nothing in them are listed. With limits 2 and 1, a folder
                    ' with 2 files and 1 subfolder is listed, but one with 3 files is not.
                    If ((FileCount < NumericUpDown1.Value) Or (FileCount = NumericUpDown1.Value)) And ((FolderCount < NumericUpDown2.Value) Or (FolderCount = NumericUpDown2.Value)) Then
                        foundCount += 1
                        Count(foundCount.ToString())
                        Ouput(currentDir + "\")
                    End If
                Catch ex As Exception
                    ' A folder that cannot be listed is reported but not counted.
                    Ouput("UNABLE TO ACCESS : " + currentDir)
                End Try

                'Find the data inside the folder
                Try
                    ' A second listing is taken here. If it fails, the folder's subtree is skipped
                    ' without a message.
                    For Each SubDirectory As String In Directory.GetDirectories(currentDir)
                        stack.Push(SubDirectory)
                    Next
                Catch ex As Exception
                End Try
            End While

            'Set the thread state to false to indicate search has completed
            Status("Status: Idle")
            ' Timer1 watches this flag to show the results and reset the button.
            ThreadRunning = False
        Catch ex As Exception
            ThreadRunning = False 'Let Timer1 restore the form after an error
        End Try
    End Sub 'Procedure that allows for searching of the database
    Private Sub Button_StartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_StartStop.Click 'Event that occurs when the start Stop Button is pressed
        If My.Computer.FileSystem.DirectoryExists(TextBox_Path.Text) Then
            If ThreadRunning = False Then
                ' Set before Start so the loop does not exit on its first check.
                ThreadRunning = True
                SearchThread = New System.Threading.Thread(AddressOf StartSearching)
                Button_StartStop.Text = "Stop"
                RichTextBox_Output.Clear()
                Label_Count.Text = "Folders Found: 0"
                ' The results stay hidden until Timer1 sees the search has ended.
                RichTextBox_Output.Visible = False
                Timer1.Enabled = True
                SearchThread.Start() 'Start the search thread
            Else
                Dim Response As DialogResult
                Response = MessageBox.Show("Are you sure you wish to stop the current search?" + vbCrLf + "This will stop the search" + vbCrLf + vbCrLf + "Are you sure you wish to stop ther search?", "Stop Search", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) 'Ask the user if they want to stop the search. This will avoid misfires
                If Response = Windows.Forms.DialogResult.Yes Then 'Check if the user wanted to stop the search
                    ' The flag is cleared here too, so the loop ends at its next check should the
                    ' abort come late. Timer1 then restores the form.
                    ThreadRunning = False
                    SearchThread.Abort()
                End If
            End If
        Else
            MsgBox("Please enter a valid path and try again.", MsgBoxStyle.Information, "Please Select A Path")
        End If

    End Sub 'Event that occurs when the start Stop Button is pressed
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs on the UI thread, so the controls can be changed directly.
        If ThreadRunning = False Then
            RichTextBox_Output.Visible = True
            Label_status.Text = "Status: Idle"
            Button_StartStop.Text = "Start"
            Timer1.Enabled = False
        End If
    End Sub 'Triggers when the thread has ended
End Class
