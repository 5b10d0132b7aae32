''' <summary>
''' Checks startup behaviour: the activation check refuses after two message boxes, and Form1 loads
''' its two drop-down lists with their default entries and Stop disabled.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ActivationCheckRefusesAfterTheExpiredAndNotActivatedMessages()
        Using answer As New Dialogs()
            ' The default Dialogs answers OK to every box, and with those answers the check
            ' returns False.
            Assert.False(dreamKey.runDreamKey())
            Assert.Equal(2, answer.Shown.Count)
            Assert.StartsWith("Please Activate Software: Sorry, you may no longer use this software", answer.Shown(0))
            Assert.StartsWith("Activation Cancelled: The software has not been activated.", answer.Shown(1))
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowLoadsItsListsWithTheirDefaults()
        Using window As New Form1()
            window.Show()
            Assert.Equal("21 Seconds", window.StartTime1.Text)
            ' The bound value differs from the shown text, so both are checked.
            Assert.Equal("0", window.StartTime1.SelectedValue)
            Assert.Equal("240x180 SD 4:3", window.ThumbSize1.Text)
            Assert.Equal("1", window.ThumbSize1.SelectedValue)
            Assert.False(window.Stop1.Enabled)
        End Using
    End Sub

End Class
