Imports System.IO

Public Class Form1
    Private WithEvents proc As Process '//Declare a new command promt object using the process class which we can read with a delegate 

    Public Sub shutdown()
        If MessageBox.Show("Are you sure you want to exit this Application?", "Confirm Exit", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = DialogResult.OK Then 'ask if the user is sure to close
            killer = True 'ends a file that is being processed, as Stop does
            Dispose() 'close the app
        End If
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem1.Click
        shutdown() 'Closes The Program after a confirmation
    End Sub

    Public Sub disableform()  'disable main form
        ' Stop1 is left out here because startprocess enables and disables it separately.
        Start1.Enabled = False 'disables start button
        StartTime1.Enabled = False
        ThumbSize1.Enabled = False
        AddFolders1.Enabled = False
        AddFiles1.Enabled = False
        CheckAll1.Enabled = False
        UncheckAll1.Enabled = False
        RemoveSelected1.Enabled = False
        CheckedListBox1.Enabled = False
    End Sub

    Public Sub enableform() 'enable main form
        Start1.Enabled = True
        StartTime1.Enabled = True
        ThumbSize1.Enabled = True
        AddFolders1.Enabled = True
        AddFiles1.Enabled = True
        CheckAll1.Enabled = True
        UncheckAll1.Enabled = True
        RemoveSelected1.Enabled = True
        CheckedListBox1.Enabled = True
    End Sub

    Public Sub startprocess()
        Stop1.Enabled = True
        AppendOutputText(vbCrLf + "Process Started at: " + DateString + " - " + CStr(TimeOfDay)) 'Process started date and time
        ' Both values are Keys from the dictionaries in Form1_Load, not the shown text.
        Dim thumbsize As String = ThumbSize1.SelectedValue 'Gets the Slideshow Thumbnail Pics Value from the Thumbsize Listbox for use
        Dim frameSecStart As String = StartTime1.SelectedValue 'Gets the Start time for the first thumbnail from the listbox for use
        Dim startdir As String = Application.StartupPath 'Gets the folder that the app is running from
        Dim setpath As String = "cd """ + startdir + """ &"
        Dim FrameSize As String = "-m " + thumbsize + " "
        Dim FrameSec As String = "-t " + frameSecStart + " "
        Dim item As Object
        ' Every listed item is run, checked or not. The list is sorted, so files run in path order
        ' rather than the order they were added.
        For Each item In CheckedListBox1.Items
            Dim file As String = item.ToString
            ' Example: with thumb key "1", start key "0", the app in C:\App and D:\V\a.mp4, this
            ' gives cd "C:\App" &bmfcl -m 1 -t 0 "D:\V\a.mp4" &exit. The cd lets bmfcl be found in
            ' the app folder. The trailing exit ends the cmd /k shell so the waiting Shell call
            ' can return.
            Dim Command As String = setpath + "bmfcl " + FrameSize + FrameSec + """" + file + """ &exit"
            BackgroundWorker1.RunWorkerAsync(Command) 'Start the scripts Command line argument in a background thread with the BackgroundWorker1 object
            AppendOutputText(vbCrLf + vbCrLf + "Currently Processing file: " + file + "   Please Wait...")
            ' This is called for every file, while enableform runs only once, after the loop or a
            ' stop.
            Call disableform()
            ' RunWorkerAsync throws while the worker is busy, so this loop is what keeps files
            ' running one at a time. DoEvents lets Stop1_Click or shutdown run and set killer. The
            ' 550 ms sleep sets how often that flag is polled.
            While BackgroundWorker1.IsBusy 'Binary Indefinite wait loop For the BackgroundWorker1 to end before starting the next command
                If killer = False Then
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(550)
                Else
                    BackgroundWorker1.CancelAsync()
                    ' DoWork waits on cmd and never reads the cancel flag, so ending bmfcl.exe and
                    ' ffmpeg.exe is what lets the worker finish. Taskkill by image name ends every
                    ' process with that name, not only the ones this run started.
                    Shell("cmd.exe /ktaskkill -im bmfcl.exe /f & taskkill -im ffmpeg.exe /f& exit", AppWinStyle.Hide)
                    ' Jumps past the completion message, and the remaining items are not run.
                    GoTo HERE
                End If
            End While
            If IsDisposed Then Return 'the window was closed while this file ran
            AppendOutputText(vbCrLf + "Completed Processing: " + file + " at " + DateString + " - " + CStr(TimeOfDay)) 'Process ended date time
        Next
        AppendOutputText(vbCrLf + vbCrLf + "All Files have been processed - TASK COMPLETE.")
HERE:
        If IsDisposed Then Return 'closed by shutdown, which set killer
        AppendOutputText(vbCrLf + vbCrLf + "Processes Ended at " + DateString + " - " + CStr(TimeOfDay) + " - READY" + vbCrLf) 'Process ended date time
        Call enableform()
        Stop1.Enabled = False
        ' Reset here so the next Start is not stopped straight away by a leftover flag.
        killer = False
        If MessageBox.Show("Do you want to remove all items from the list?", "Confirm Remove Items - BIF Video File Creator 2", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = DialogResult.Yes Then
            CheckedListBox1.Items.Clear() ' Removes All Items
        End If
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The current process is counted too, so UBound > 0 means at least two instances with this
        ' name are running.
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then 'Checks if this application is already running
            SplashScreen1.Dispose()
            If MessageBox.Show("This Program is allready running!", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = DialogResult.OK Then
                ' The End that follows stops the app without running the rest of Load.
                Me.Dispose()
                End
            End If
        End If
        Me.CenterToScreen()
        'Form Tooltips for Add Files and Folders Section
        Dim t1 As New ToolTip() 'Created a new tooltip object
        t1.AutoPopDelay = 500000 'setting time in ms for tooltip
        t1.InitialDelay = 2000
        t1.ReshowDelay = 500
        t1.ShowAlways = True
        t1.IsBalloon = True
        t1.UseFading = True
        t1.UseAnimation = True
        t1.ToolTipTitle = "Tips For Adding Files" 'Sets the title of the tooltip
        t1.SetToolTip(AddFolders1, "Add Folders allows you to add entire Folders and Subfolders automatically." + vbCrLf + "And this option also will only add video files that DO NOT allready have BIF files automatically") 'creates a popup message when mouse hovers over the button
        t1.SetToolTip(AddFiles1, "Add Files allows you to add single files or multiple files." + vbCrLf + "This option does not check if there is BIF file therefore you can overwrite exsisting BIF files")
        'Form Tooltips for Check, Uncheck and Remove Files Section
        Dim t2 As New ToolTip() 'Created a new tooltip object
        t2.AutoPopDelay = 500000 'setting time in ms for tooltip
        t2.InitialDelay = 2000
        t2.ReshowDelay = 500
        t2.ShowAlways = True
        t2.IsBalloon = True
        t2.UseFading = True
        t2.UseAnimation = True
        t2.ToolTipTitle = "Tips For Removing Files" 'Sets the title of the tooltip
        t2.SetToolTip(CheckAll1, "This checks all files in the list.") 'creates a popup message when mouse hovers over the button
        t2.SetToolTip(UncheckAll1, "This Unchecks all files in the list.")
        t2.SetToolTip(RemoveSelected1, "This Removes all Checked Files from the list.")
        'end tooltip
        Stop1.Enabled = False 'Disable the Stop Button to avoid odd results
        'These 2 Dictionaries supply the items for the start time and thumbnail size lists.
        Dim startTimes = New Dictionary(Of String, String)
        startTimes.Add("9", "30 Seconds")
        startTimes.Add("8", "29 Seconds")
        startTimes.Add("7", "28 Seconds")
        startTimes.Add("6", "27 Seconds")
        startTimes.Add("5", "26 Seconds")
        startTimes.Add("4", "25 Seconds")
        startTimes.Add("3", "24 Seconds")
        startTimes.Add("2", "23 Seconds")
        startTimes.Add("1", "22 Seconds")
        startTimes.Add("0", "21 Seconds")
        startTimes.Add("10", "20 Seconds")
        startTimes.Add("11", "19 Seconds")
        startTimes.Add("12", "18 Seconds")
        startTimes.Add("13", "17 Seconds")
        startTimes.Add("14", "16 Seconds")
        startTimes.Add("15", "15 Seconds")
        startTimes.Add("16", "14 Seconds")
        startTimes.Add("17", "13 Seconds")
        startTimes.Add("18", "12 Seconds")
        startTimes.Add("19", "11 Seconds")
        startTimes.Add("20", "10 Seconds")
        ' The Key is what reaches bmfcl, and the Value is only shown. Choosing "21 Seconds" passes
        ' "-t 0".
        StartTime1.DataSource = New BindingSource(startTimes, Nothing)
        StartTime1.DisplayMember = "Value"
        StartTime1.ValueMember = "Key"
        'The Value of each K/V pair is displayed and the Key is used as the selected value.
        'K/V pair is stored as a dictionary object
        Dim thumb = New Dictionary(Of String, String)
        thumb.Add("1", "240x180 SD 4:3")
        thumb.Add("3", "240x136 SD 16:9")
        thumb.Add("0", "320x240 HD 4:3")
        thumb.Add("2", "320x180 HD 16:9")
        ' Sizes work the same way: "240x180 SD 4:3" passes "-m 1".
        ThumbSize1.DataSource = New BindingSource(thumb, Nothing)
        ThumbSize1.DisplayMember = "Value"
        ThumbSize1.ValueMember = "Key"
        ' These texts must match a Value added above exactly. If not, the selection is cleared and
        ' Start builds the command without a value.
        StartTime1.SelectedIndex = StartTime1.FindStringExact("21 Seconds")
        ThumbSize1.SelectedIndex = ThumbSize1.FindStringExact("240x180 SD 4:3")
    End Sub

    Private Sub proc_ErrorDataReceived(ByVal sender As Object, ByVal e As System.Diagnostics.DataReceivedEventArgs) Handles proc.ErrorDataReceived
        ' e.Data is Nothing when the stream closes, and VB concatenation treats it as an empty
        ' string.
        AppendOutputText(vbCrLf + "Processing Please Wait: " + e.Data)
    End Sub  'Appends the commomd promt text to outputbox 

    Private Sub proc_OutputDataReceived(ByVal sender As Object, ByVal e As System.Diagnostics.DataReceivedEventArgs) Handles proc.OutputDataReceived
        AppendOutputText(vbCrLf + e.Data)
    End Sub 'Appends the commomd promt text to outputbox


    Private Delegate Sub AppendOutputTextDelegate(ByVal text As String) 'use the delegate to pass the command prompt output to the textbox. 
    Private Sub AppendOutputText(ByVal text As String)
        ' Invoke blocks the calling thread until the UI thread has appended the text.
        If OutputTextBox1.InvokeRequired Then 'Invoking is required to safely update data from another thread 
            Dim d As New AppendOutputTextDelegate(AddressOf AppendOutputText)
            Me.Invoke(d, New Object() {text}) 'invoke again to force the call from the main thread 
        Else
            OutputTextBox1.AppendText(text) 'Assume Invoke isnt required 
        End If
    End Sub

    Private Sub Start1_Click(sender As Object, e As EventArgs) Handles Start1.Click 'processes all the items in the list. 
        Call startprocess()

    End Sub 'Starts the Process

    Private Sub loadFiles()
        Dim mp4Array As String()
        Dim movArray As String()
        Dim wmvArray As String()
        Dim m4vArray As String()
        Dim mkvArray As String()
        Dim bifArray As String()
        Dim tempItem As String

        ' Only the paths without extension are kept, so they can be compared with the videos below.
        bifArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.bif", IO.SearchOption.AllDirectories)
        For k As Integer = 0 To bifArray.Length - 1
            bifArray(k) = Path.ChangeExtension(bifArray(k), Nothing)
        Next

        mp4Array = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.mp4", IO.SearchOption.AllDirectories)
        For i As Integer = 0 To mp4Array.Length - 1
            tempItem = mp4Array(i)
            ' Matches by path without extension, so only a BIF beside the video hides it. Case
            ' is ignored, as in Windows file names: Movie.bif hides movie.mp4.
            If Not bifArray.Contains(Path.ChangeExtension(tempItem, Nothing), StringComparer.OrdinalIgnoreCase) Then
                CheckedListBox1.Items.Add(tempItem)
            End If
        Next

        movArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.mov", IO.SearchOption.AllDirectories)
        For i As Integer = 0 To movArray.Length - 1
            tempItem = movArray(i)
            If Not bifArray.Contains(Path.ChangeExtension(tempItem, Nothing), StringComparer.OrdinalIgnoreCase) Then
                CheckedListBox1.Items.Add(tempItem)
            End If
        Next

        wmvArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.wmv", IO.SearchOption.AllDirectories)
        For i As Integer = 0 To wmvArray.Length - 1
            tempItem = wmvArray(i)
            If Not bifArray.Contains(Path.ChangeExtension(tempItem, Nothing), StringComparer.OrdinalIgnoreCase) Then
                CheckedListBox1.Items.Add(tempItem)
            End If
        Next

        m4vArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.m4v", IO.SearchOption.AllDirectories)
        For i As Integer = 0 To m4vArray.Length - 1
            tempItem = m4vArray(i)
            If Not bifArray.Contains(Path.ChangeExtension(tempItem, Nothing), StringComparer.OrdinalIgnoreCase) Then
                CheckedListBox1.Items.Add(tempItem)
            End If
        Next

        mkvArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*.mkv", IO.SearchOption.AllDirectories)
        For i As Integer = 0 To mkvArray.Length - 1
            tempItem = mkvArray(i)
            If Not bifArray.Contains(Path.ChangeExtension(tempItem, Nothing), StringComparer.OrdinalIgnoreCase) Then
                CheckedListBox1.Items.Add(tempItem)
            End If
        Next
    End Sub

    Private Sub AddFolders1_Click_1(sender As Object, e As EventArgs) Handles AddFolders1.Click 'Add Folders selection
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.ShowNewFolderButton = False
        FolderBrowserDialog1.Description = "Please select a Folder with your Video Files in them that you would like to create BIF files for." + vbCrLf + "NOTE: If a BIF file already exists for the video file it will not be added to your list." + vbCrLf + "WARNING! Do NOT select the ROOT of any drive. Please select a folder inside of your drive." 'Opens up the folder browser dialog
        Dim rfolder As DialogResult = FolderBrowserDialog1.ShowDialog() 'same as above but assigns a variable to determine user options
        ' A path equals its own root only for a drive root. For example, C:\ equals
        ' GetPathRoot("C:\"), while C:\Videos has root C:\ and passes. This test runs before the
        ' Cancel test.
        If FolderBrowserDialog1.SelectedPath <> "" AndAlso FolderBrowserDialog1.SelectedPath = Path.GetPathRoot(FolderBrowserDialog1.SelectedPath) Then
            MessageBox.Show("You cannot choose the ROOT of any Drive." + vbCrLf + "Please select a folder inside of your drive. Try Again.", "You Have Made An Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf rfolder <> Windows.Forms.DialogResult.Cancel Then
            Call loadFiles()
        End If
    End Sub

    Private Sub AddFiles1_Click(sender As Object, e As EventArgs) Handles AddFiles1.Click 'Add Files Selection
        Dim videoFileDialog As New OpenFileDialog() 'Create a new FileDialog object
        videoFileDialog.InitialDirectory = "%:\" 'initial folder of the dialog
        videoFileDialog.Filter = "Video Files (*.mp4; *.wmv; *.mov; *.m4v; *.mkv)|*.mp4;*.wmv;*.mov;*.m4v;*.mkv" 'Make it only able to select Video files with the selected extensions
        videoFileDialog.FilterIndex = 2
        videoFileDialog.RestoreDirectory = True
        videoFileDialog.Multiselect = True
        Dim rfile As DialogResult = videoFileDialog.ShowDialog() 'Open the file dialog so the user can choose their video file
        If rfile = System.Windows.Forms.DialogResult.OK Then 'If the user clicks Open at the file dialog then process the open file
            Dim strThisFile As String
            For Each strThisFile In videoFileDialog.FileNames
                CheckedListBox1.Items.Add(strThisFile)
            Next
        End If

    End Sub

    Private Sub CheckAll1_Click(sender As Object, e As EventArgs) Handles CheckAll1.Click
        For I As Integer = 0 To CheckedListBox1.Items.Count - 1 'Iterate files in listbox
            CheckedListBox1.SetItemChecked(I, True) 'Set all Items to checked
        Next
    End Sub

    Private Sub UncheckAll1_Click(sender As Object, e As EventArgs) Handles UncheckAll1.Click
        ' Index 0 is read on each pass because CheckedIndices shrinks as items are unchecked. A
        ' For loop over it would skip entries.
        While (CheckedListBox1.CheckedIndices.Count > 0)
            CheckedListBox1.SetItemChecked(CheckedListBox1.CheckedIndices(0), False)
        End While
    End Sub

    Private Sub RemoveSelected1_Click(sender As Object, e As EventArgs) Handles RemoveSelected1.Click
        ' Remove drops the first entry equal to the string, so with duplicate paths a checked copy
        ' can take unchecked copies with it.
        While (CheckedListBox1.CheckedItems.Count > 0)
            CheckedListBox1.Items.Remove(CheckedListBox1.CheckedItems(0))
        End While
   End Sub


    ''' <summary>
    ''' Set True by Stop1 and shutdown, and polled by the wait loop in startprocess, which resets
    ''' it after each run.
    ''' </summary>
    Private killer As Boolean

    Private Sub Stop1_Click(sender As Object, e As EventArgs) Handles Stop1.Click
        killer = True 'set killer to true
        Stop1.Enabled = False   
        AppendOutputText(vbCrLf + vbCrLf + "STOPPING THE PROCESS" + vbCrLf + "Ending all processes..... Please Wait...") 'Write to the textbox that we are ending stuff because we click stop

    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize  'If the form is minimized then hide it, leaving the system tray icon 
        ' NotifyIcon1_MouseClick restores the form and relies on WindowState still being Minimized
        ' after Hide.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Hide() 'hide the form
        End If
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is always cancelled here. shutdown disposes the form only when the user picks
        ' OK.
        e.Cancel = True
        Call shutdown()
    End Sub

    Private Sub AboutBifVideoFileCreatorToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AboutBifVideoFileCreatorToolStripMenuItem1.Click
        ' The "/" gives a Double, which Point rounds back to Integer. Example: a width of 692 and
        ' an about box of 400 give Left + 146.
        Dim X = Me.Left + (Me.Width - AboutBox1.Width) / 2 'centers the about form in the main form X by Y
        Dim Y = Me.Top + (Me.Height - AboutBox1.Height) / 2
        AboutBox1.Show() 'shows the about box
        AboutBox1.Location = New Point(X, Y) 'center the about box
    End Sub

    Private Sub BifVideoFileCreatorHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BifVideoFileCreatorHelpToolStripMenuItem.Click
        System.Diagnostics.Process.Start(Application.StartupPath + ("\BifVideoFileCreator.chm")) 'Opens User Help file located in the app folder in windows default viewer for chm
        Me.CenterToScreen() 'Centers the form
    End Sub
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick 'allows a click to restore this app when minimized.
        If Me.WindowState = FormWindowState.Minimized Then
            Show() 'shows the form to the user
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Shell with Wait set blocks this worker thread until cmd exits, which keeps IsBusy true
        ' for the whole file.
        Shell("cmd.exe /k" + CStr(e.Argument), AppWinStyle.Hide, True)
    End Sub

    Private Sub DonateLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles DonateLabel1.LinkClicked
        Try
            VisitLink()
        Catch
            MessageBox.Show("Unable to open link that was clicked.")
        End Try
    End Sub

    Public Sub VisitLink()
        DonateLabel1.LinkVisited = True
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_donations&business=donate%40sample-studio%2eexample&lc=US&item_name=Sample%20Studio%20%2d%20BIF%20Video%20File%20Creator&no_note=1&no_shipping=1&currency_code=USD&bn=PP%2dDonationsBF%3abtn_donate_LG%2egif%3aNonHosted")
    End Sub
End Class
