Imports System.Reflection

Public Class WindowTests
    Implements IDisposable

    Private ReadOnly window As New Form1()

    Public Sub New()
        window.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
    End Sub

    <Fact>
    Public Sub AddFoldersListsEachVideoWithoutABif()
        Dim root = Path.Combine(Path.GetTempPath(), "bif folder " + Guid.NewGuid().ToString("N"))
        Dim videos = {"a.mp4", "b.mov", "c.wmv", Path.Combine("sub", "d.m4v"), "e.mkv"}.Select(Function(name) Path.Combine(root, name)).ToArray()
        Try
            For Each name In videos.Concat({Path.Combine(root, "f.mp4"), Path.Combine(root, "other", "f.bif"), Path.Combine(root, "notes.txt")})
                Directory.CreateDirectory(Path.GetDirectoryName(name))
                File.WriteAllText(name, "")
            Next
            ' What AddFolders1_Click_1 does once the folder dialog has been answered.
            window.FolderBrowserDialog1.SelectedPath = root
            GetType(Form1).GetMethod("loadFiles", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window, Nothing)
            Assert.Equal(videos.OrderBy(Function(name) name), window.CheckedListBox1.Items.Cast(Of String)().OrderBy(Function(name) name))
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub CheckAllUncheckAllAndRemoveSelected()
        window.CheckedListBox1.Items.AddRange({"a", "b", "c"})
        window.CheckAll1.PerformClick()
        Assert.Equal(3, window.CheckedListBox1.CheckedItems.Count)
        window.UncheckAll1.PerformClick()
        Assert.Empty(window.CheckedListBox1.CheckedItems)
        window.CheckedListBox1.SetItemChecked(1, True)
        window.RemoveSelected1.PerformClick()
        Assert.Equal({"a", "c"}, window.CheckedListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ExitAndClosingAskFirst()
        Using answer As New Dialogs(DialogResult.Cancel, DialogResult.Cancel, DialogResult.OK)
            window.ExitToolStripMenuItem1.PerformClick()
            Assert.False(window.IsDisposed)
            window.Close()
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
            Assert.InRange(about.Left + about.Width / 2 - (window.Left + window.Width / 2), -1, 1)
            Assert.InRange(about.Top + about.Height / 2 - (window.Top + window.Height / 2), -1, 1)
        Finally
            about.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DonateLinkIsVisitedAndSaysWhenItCannotOpen()
        Using answer As New Dialogs()
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(window.DonateLabel1, {New LinkLabelLinkClickedEventArgs(window.DonateLabel1.Links(0))})
            Assert.True(window.DonateLabel1.LinkVisited)
            Assert.Equal(": Unable to open link that was clicked.", answer.Shown.Single())
        End Using
    End Sub

End Class
