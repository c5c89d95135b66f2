''' <summary>
''' Fills the start screen's labels from the assembly information on load, using the version label's
''' own design-time text as a format string for the major, minor and build numbers.
''' </summary>
Public NotInheritable Class StartScreen

    ''' <summary>
    ''' 起動用画面の読み込み時イベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StartScreen_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' [情報] テキストをアセンブリ情報を照らし合わせて設定します
        If My.Application.Info.Title <> "" Then
            ' Each "(" starts a new line, so a title such as "Tool (Lite)" shows as "Tool " over
            ' "(Lite)".
            ApplicationTitle.Text = Replace(My.Application.Info.Title, "(", vbCrLf & "(")
        Else
            ' An empty title falls back to the assembly name, with any extension dropped.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' フォームダイアログのテキストを照らし合わせます
        Version.Text = String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
