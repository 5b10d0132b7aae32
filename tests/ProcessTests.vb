''' <summary>
''' Runs Form1 end to end on real videos that ffmpeg makes in a fresh temporary folder, which is
''' deleted on dispose. MakeVideo and MakeLongVideo build their inputs through Run, which blocks on
''' a child process and returns its exit code, and Running uses pgrep the same way. Each test clicks
''' the window's buttons while a Dialogs instance answers the message boxes. An extra timer clicks
''' Stop or closes the window once ffmpeg is seen running. The assertions right after
''' Start1.PerformClick expect the run to be over by then.
''' </summary>
Public Class ProcessTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder. The space in
    ''' the name means every path given on a command line must be quoted, as MakeVideo does.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "bif test " + Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the .bif files written beside the videos.
        Directory.Delete(root, True)
    End Sub

    Private Shared Function Run(program As String, arguments As String) As Integer
        ' With UseShellExecute off the program starts directly and ExitCode can be read, and the
        ' call blocks until the child ends.
        Using child = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False})
            child.WaitForExit()
            Return child.ExitCode
        End Using
    End Function

    ''' <summary>A test-pattern video of the given length, made by ffmpeg.</summary>
    Private Function MakeVideo(name As String, seconds As Integer) As String
        Dim video = Path.Combine(root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(video))
        ' Writes a 320x240 test pattern at 5 frames a second, and -y overwrites any leftover file.
        ' A non-zero exit fails the test at this point.
        Assert.Equal(0, Run("ffmpeg", $"-v error -y -f lavfi -i testsrc=duration={seconds}:size=320x240:rate=5 ""{video}"""))
        Return video
    End Function

    ''' <summary>True while a process of that name runs in this test's session; one that has ended and waits to be reaped is left out.</summary>
    Private Shared Function Running(name As String) As Boolean
        ' pgrep exits 0 on a match. --session 0 limits it to the caller's own session, and the
        ' state list leaves out Z, so a process that has ended but is not yet reaped does not
        ' count.
        Return Run("pgrep", "--session 0 --runstates R,S,D,T --exact " + name) = 0
    End Function

    <Fact>
    Public Sub StartMakesABifBesideEachListedVideo()
        ' One video sits in a subfolder whose name has a space, so each .bif must be written
        ' beside its own video.
        Dim videos = {MakeVideo("a.mp4", 45), MakeVideo("my videos/b.mp4", 45)}
        ' Yes answers the single question the run asks at the end, which the assertions below
        ' expect to be Confirm Remove Items and to empty the list.
        Using window As New Form1(), answer As New Dialogs(DialogResult.Yes)
            window.Show()
            window.CheckedListBox1.Items.AddRange(videos)
            Assert.Equal(2, window.CheckedListBox1.Items.Count)
            ' With a 10-second interval, 45 seconds of video gives the four frames checked below.
            window.StartTime1.SelectedIndex = window.StartTime1.FindStringExact("10 Seconds")
            window.Start1.PerformClick()

            For Each video In videos
                Dim bif = File.ReadAllBytes(Path.ChangeExtension(video, ".bif"))
                ' Each .bif must start with this fixed eight-byte signature.
                Assert.Equal({&H89, &H42, &H49, &H46, &HD, &HA, &H1A, &HA}, bif.Take(8).Select(Function(b) CInt(b)))
                ' Frames at 10, 20, 30 and 40 seconds of 45.
                Assert.Equal(4, BitConverter.ToInt32(bif, 12))
                Assert.Equal(10, BitConverter.ToInt32(bif, 64))
            Next
            Assert.Contains("All Files have been processed - TASK COMPLETE.", window.OutputTextBox1.Text)
            Assert.Contains("READY", window.OutputTextBox1.Text)
            ' Exactly one message box was answered, so the run asked nothing before the removal
            ' question.
            Assert.StartsWith("Confirm Remove Items", answer.Shown.Single())
            Assert.Empty(window.CheckedListBox1.Items)
        End Using
    End Sub

    ''' <summary>HD video that keeps bmfcl busy, looped from ten seconds without encoding again.</summary>
    Private Function MakeLongVideo(name As String, minutes As Integer) As String
        Dim segment = Path.Combine(root, "segment.mov"), longVideo = Path.Combine(root, name)
        Assert.Equal(0, Run("ffmpeg", $"-v error -f lavfi -i testsrc=duration=10:size=1280x720:rate=25 ""{segment}"""))
        ' -stream_loop counts extra plays, so 60 minutes gives 359 loops plus the first pass,
        ' which is 360 ten-second segments. -c copy joins them without encoding.
        Assert.Equal(0, Run("ffmpeg", $"-v error -stream_loop {minutes * 6 - 1} -i ""{segment}"" -c copy ""{longVideo}"""))
        Return longVideo
    End Function

    ''' <summary>Waits a moment for the processes to end, as nothing waits for taskkill.</summary>
    Private Shared Function BmfclAndFfmpegEnd() As Boolean
        ' Polls both names every 100 ms for up to five seconds, then checks once more so that an
        ' end just after the deadline still counts.
        Dim deadline = Date.Now.AddSeconds(5)
        While (Running("bmfcl") OrElse Running("ffmpeg")) AndAlso Date.Now < deadline
            Threading.Thread.Sleep(100)
        End While
        Return Not (Running("bmfcl") OrElse Running("ffmpeg"))
    End Function

    <Fact>
    Public Sub StopEndsTheRunningVideoAndSkipsTheRest()
        Dim nextVideo = MakeVideo("b next.mp4", 45)
        Dim longVideo = MakeLongVideo("a long.mp4", 60)
        ' Any message box shown during the stop is answered No. The clicker ticks on the UI thread
        ' every 300 ms while Start1's click is still running.
        Using window As New Form1(), answer As New Dialogs(DialogResult.No), clicker As New Timer With {.Interval = 300}
            window.Show()
            ' The long video comes first so that Stop catches it mid-run, and the short one should
            ' never be processed.
            window.CheckedListBox1.Items.AddRange({longVideo, nextVideo})
            AddHandler clicker.Tick, Sub()
                                         ' Waiting for ffmpeg to be running makes the stop land
                                         ' during real work rather than before the run begins.
                                         If window.Stop1.Enabled AndAlso Running("ffmpeg") Then window.Stop1.PerformClick()
                                     End Sub
            clicker.Start()
            window.Start1.PerformClick()

            Assert.Contains("STOPPING THE PROCESS", window.OutputTextBox1.Text)
            Assert.Contains("Processes Ended", window.OutputTextBox1.Text)
            Assert.DoesNotContain("TASK COMPLETE", window.OutputTextBox1.Text)
            Assert.False(File.Exists(Path.ChangeExtension(nextVideo, ".bif")))
            Assert.True(BmfclAndFfmpegEnd())
            ' After a stop, the controls that were locked during the run must be enabled again.
            Assert.True(window.Start1.Enabled AndAlso window.AddFolders1.Enabled AndAlso window.CheckedListBox1.Enabled)
            Assert.False(window.Stop1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowWhileAVideoRunsEndsTheRun()
        Dim nextVideo = MakeVideo("b next.mp4", 45)
        ' Ten minutes of looped HD keeps the first video busy long enough for the close to land
        ' mid-run.
        Dim videos = {MakeLongVideo("a long.mp4", 10), nextVideo}
        Using window As New Form1(), answer As New Dialogs(DialogResult.OK), closer As New Timer With {.Interval = 300}
            window.Show()
            window.CheckedListBox1.Items.AddRange(videos)
            AddHandler closer.Tick, Sub()
                                        ' The timer is stopped before closing so that the close is
                                        ' attempted only once.
                                        If Not Running("ffmpeg") Then Return
                                        closer.Stop()
                                        window.Close()
                                    End Sub
            closer.Start()
            window.Start1.PerformClick()

            ' OK accepts Confirm Exit, so the window is disposed and neither video gets a .bif.
            Assert.True(window.IsDisposed)
            Assert.StartsWith("Confirm Exit", answer.Shown.Single())
            Assert.True(BmfclAndFfmpegEnd())
            Assert.False(videos.Any(Function(video) File.Exists(Path.ChangeExtension(video, ".bif"))))
        End Using
    End Sub
End Class
