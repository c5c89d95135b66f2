''' <summary>
''' 登録した画像をダイアログ表示
''' </summary>
Public Class PublicImage
    Dim sFilePath As String = "" '画像パス

    Public Sub New(ByVal sImagePath As String)

        ' この呼び出しによりデザイナーで必要になります。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.sFilePath = sImagePath
    End Sub

    Private Sub PublicImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failure, such as a missing or unreadable file, is ignored and the window stays
        ' empty.
        Try
            '画像の読み込み
            ' The file is read whole and closed at once; the image keeps the memory stream it
            ' needs for later frames for as long as it lives.
            Dim FS As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Me.sFilePath))
            Me.picImage.Image = System.Drawing.Image.FromStream(FS)
        Catch ex As Exception

        End Try
    End Sub

End Class
