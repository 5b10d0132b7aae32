Imports System.Reflection

''' <summary>
''' Checks Form1's list building and menu actions on a window that is created in a field and shown
''' in the constructor, with a temporary folder that Dispose removes. Dialogs answers the message
''' boxes, and extra timers answer Mono's folder and file dialogs, which would otherwise block the
''' clicked handler. Where a dialog can't easily be driven, the private loadFiles method is called
''' through reflection with the folder already set.
''' </summary>
Public Class WindowTests
    Implements IDisposable

    Private ReadOnly window As New Form1()
    ''' <summary>
    ''' Only tests that call MakeFiles create this folder, which is why Dispose checks that it
    ''' exists.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "bif window " + Guid.NewGuid().ToString("N"))

    Public Sub New()
        window.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
        If Directory.Exists(root) Then Directory.Delete(root, True)
    End Sub

    Private Sub MakeFiles(names As IEnumerable(Of String))
        For Each name In names
            ' Parent folders are created first, so names in subfolders such as sub/d.m4v work. The
            ' files are empty because the tests check only names.
            Directory.CreateDirectory(Path.GetDirectoryName(name))
            File.WriteAllText(name, "")
        Next
    End Sub

    <Fact>
    Public Sub AddFoldersListsEachVideoWithoutABif()
        ' Five videos with different extensions, one of them in a subfolder. f.mp4 is expected to
        ' be left out because f.bif sits beside it, and notes.txt is not a video.
        Dim videos = {"a.mp4", "b.mov", "c.wmv", Path.Combine("sub", "d.m4v"), "e.mkv"}.Select(Function(name) Path.Combine(root, name)).ToArray()
        MakeFiles(videos.Concat({Path.Combine(root, "f.mp4"), Path.Combine(root, "f.bif"), Path.Combine(root, "notes.txt")}))
        ' The root of a drive is refused.
        window.FolderBrowserDialog1.SelectedPath = Path.GetPathRoot(root)
        ' The closer cancels any Mono folder dialog so the click returns. The test then expects
        ' one message box refusing the drive root and an empty list.
        Using answer As New Dialogs(), closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each folderDialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "DialogForm").ToList()
                                            folderDialog.DialogResult = DialogResult.Cancel
                                        Next
                                    End Sub
            closer.Start()
            window.AddFolders1.PerformClick()
            Assert.StartsWith("You Have Made An Invalid Selection: You cannot choose the ROOT", answer.Shown.Single())
        End Using
        Assert.Empty(window.CheckedListBox1.Items)
        ' What AddFolders1_Click_1 does once the folder dialog has been answered with a folder.
        window.FolderBrowserDialog1.SelectedPath = root
        ' Called through reflection because loadFiles is private. It takes its folder from
        ' FolderBrowserDialog1.SelectedPath.
        GetType(Form1).GetMethod("loadFiles", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, Nothing)
        ' Both sides are sorted, so the order of the listing is not checked.
        Assert.Equal(videos.OrderBy(Function(name) name), window.CheckedListBox1.Items.Cast(Of String)().OrderBy(Function(name) name))
    End Sub

    <Fact>
    Public Sub AddFilesAddsTheChosenVideos()
        Dim videos = {Path.Combine(root, "a.mp4"), Path.Combine(root, "b.mkv")}
        MakeFiles(videos)
        Using chooser As New Timer With {.Interval = 200}
            ' Under Mono the file dialog is a form named DialogForm: the files are typed into it and Open is clicked.
            AddHandler chooser.Tick, Sub()
                                         Dim form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                                         If form Is Nothing Then Return
                                         ' Stopping the timer first keeps a later tick from typing
                                         ' into the dialog again.
                                         chooser.Stop()
                                         ' The Mono dialog form keeps its FileDialog in the
                                         ' private owner field, and the file-name box and the Open
                                         ' button are private fields of that FileDialog.
                                         Dim dialog = form.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
                                         Dim part = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                                         ' Each path is quoted and the quoted paths are joined by
                                         ' spaces, which lets one entry name several files.
                                         CType(part("fileNameComboBox"), ComboBox).Text = String.Join(" ", videos.Select(Function(video) """" + video + """"))
                                         CType(part("openSaveButton"), Button).PerformClick()
                                     End Sub
            chooser.Start()
            window.AddFiles1.PerformClick()
        End Using
        ' Unlike the folder test, the order here must match the order of the chosen files.
        Assert.Equal(videos, window.CheckedListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub CheckAllUncheckAllAndRemoveSelected()
        window.CheckedListBox1.Items.AddRange({"a", "b", "c"})
        window.CheckAll1.PerformClick()
        Assert.Equal(3, window.CheckedListBox1.CheckedItems.Count)
        window.UncheckAll1.PerformClick()
        Assert.Empty(window.CheckedListBox1.CheckedItems)
        ' Only the middle item is checked, and RemoveSelected must remove checked items, leaving a
        ' and c.
        window.CheckedListBox1.SetItemChecked(1, True)
        window.RemoveSelected1.PerformClick()
        Assert.Equal({"a", "c"}, window.CheckedListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ExitAndClosingAskFirst()
        ' Cancel, Cancel, then OK: the first exit and the close are refused, and the second exit
        ' is accepted.
        Using answer As New Dialogs(DialogResult.Cancel, DialogResult.Cancel, DialogResult.OK)
            window.ExitToolStripMenuItem1.PerformClick()
            Assert.False(window.IsDisposed)
            window.Close()
            ' A refused close leaves the window shown.
            Assert.True(window.Visible)
            window.ExitToolStripMenuItem1.PerformClick()
            Assert.True(window.IsDisposed)
            Assert.Equal(3, answer.Shown.Count)
            Assert.All(answer.Shown, Sub(shown) Assert.StartsWith("Confirm Exit: Are you sure you want to exit", shown))
        End Using
    End Sub

    <Fact>
    Public Sub AboutIsCentredOverTheWindow()
        window.AboutBifVideoFileCreatorToolStripMenuItem1.PerformClick()
        Dim about = Application.OpenForms.OfType(Of AboutBox1)().Single()
        Try
            Assert.True(about.Visible)
            ' Width / 2 is floating-point division, so an odd size leaves half a pixel, and the
            ' range of one pixel either way allows for the rounded position.
            Assert.InRange(about.Left + about.Width / 2 - (window.Left + window.Width / 2), -1, 1)
            Assert.InRange(about.Top + about.Height / 2 - (window.Top + window.Height / 2), -1, 1)
        Finally
            ' The about box is closed in Finally so that a failed assertion doesn't leave it open.
            about.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DonateLinkIsVisitedAndSaysWhenItCannotOpen()
        Using answer As New Dialogs()
            ' OnLinkClicked is protected, so it is called through reflection with the label's
            ' first link, just as a real click would raise it.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window.DonateLabel1, {New LinkLabelLinkClickedEventArgs(window.DonateLabel1.Links(0))})
            Assert.True(window.DonateLabel1.LinkVisited)
            ' Opening the link is expected to fail here, and the error box has an empty caption,
            ' hence the leading colon.
            Assert.Equal(": Unable to open link that was clicked.", answer.Shown.Single())
        End Using
    End Sub

End Class
