''' <summary>
''' Fills the about box from the assembly's title, product name and version on load, showing only
''' major.minor.build, and closes it on OK.
''' </summary>
Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " + My.Application.Info.Title
        ProductName1.Text = My.Application.Info.ProductName
        Version1.Text = "Version " + My.Application.Info.Version.ToString(3)
    End Sub

    Private Sub OKButton1_Click(sender As Object, e As EventArgs) Handles OKButton1.Click
        Me.Close() 'closes the about box
    End Sub

End Class
