Public Class HelpTests

    <Fact>
    Public Sub HelpFileIsACompiledHelpFileInTheProgramFolder()
        ' The path the Help menu opens, in the folder the program runs from.
        Dim help = Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath) + ("\BifVideoFileCreator.chm")
        Dim signature = New Byte(3) {}
        Using file As New FileStream(help, FileMode.Open, FileAccess.Read)
            file.Read(signature, 0, 4)
        End Using
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(signature))
    End Sub

End Class
