''' <summary>
''' Lets the user see the family tree publish folder, loads the given URL in the embedded browser
''' and reads a PublicNo value back from the loaded page. On Shown, the folder goes into the text
''' box and the browser navigates; DocumentCompleted then scans the page text line by line.
''' sUpdateKeizuNo stays empty until a "PublicNo=" line is found. The image button previews
''' UpdateFamilyTree.png from the same folder.
''' </summary>
Public Class PublicUpdate

    Public sUpdateKeizuNo As String   '家系図No
    Private sUpdateUrl As String = ""
    Private sUpdateFolder As String = "" '出力した家系図の公開フォルダ

    Public Sub New(ByVal sUrl As String, ByVal sFileFolder As String)
        MyBase.New()
        InitializeComponent()
        '家系図FC表示用URL
        sUpdateUrl = sUrl
        '家系図No
        sUpdateKeizuNo = ""
        '家系図出力フォルダ
        sUpdateFolder = sFileFolder
    End Sub

    '家系図表示後にAspxページより現在の最大のPublicKeizuNoを取得する
    Private Sub webUpdate_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles webUpdate.DocumentCompleted

        Dim parents As String() = Split(webUpdate.DocumentText, vbLf)    'ホームページを行ごとに分割

        If Not (parents Is Nothing) Then
            Dim sTmp As String = ""
            For Each sTmp In parents
                Dim aryTmp() As String = Split(sTmp, "=")  'デリミタ=でセパレート
                ' Resizing to two elements gives a line without "=" an empty value, and drops any
                ' text after a second "=", so "PublicNo=12=3" yields "12".
                ReDim Preserve aryTmp(1)
                Select Case aryTmp(0)
                    Case "PublicNo"
                        ' If several lines match, the last one wins.
                        sUpdateKeizuNo = aryTmp(1)
                End Select
            Next
        End If

    End Sub

    Private Sub PublicUpdate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '家系図の公開フォルダの表示
        txtFilePath.Text = sUpdateFolder
        '家系書き込みページの表示
        webUpdate.Navigate(sUpdateUrl)

    End Sub

    '公開家系図のイメージの表示
    Private Sub btnPublicImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublicImage.Click

        Dim dlgPublicImage As New PublicImage(sUpdateFolder & "\" & "UpdateFamilyTree.png")
        dlgPublicImage.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        dlgPublicImage.Dispose()

    End Sub
End Class
