''' <summary>
''' Checks that the program's default main form from My.Forms opens with its title and with a Camera
''' 1 page and a Camera 2 page.
''' </summary>
Public Class StartTests
    <Fact>
    Sub MainFormOpensWithItsTwoCameraPages()
        Dim form As snapshot = IxvoMex.My.MyProject.Forms.snapshot
        form.Show()
        Application.DoEvents()
        Assert.Equal("Dual Camera Snapshot .NET", form.Text)
        Assert.Equal({"Camera 1", "Camera 2"}, form.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(page) page.Text).ToArray())
        form.Close()
    End Sub
End Class
