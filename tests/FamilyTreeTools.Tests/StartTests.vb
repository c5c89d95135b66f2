''' <summary>
''' Checks that start shows the main form and a new-tree tab, and writes settings.
''' </summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub StartShowsEmptyTreeAndWritesSettings()
        Assert.True(AppHost.Main.Visible)
        Assert.Equal("新規家系図.kkz", StartTab)
        Assert.True(StartSettingsWritten)
    End Sub
End Class
