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
            Dim FS As New System.IO.FileStream(Me.sFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Me.picImage.Image = System.Drawing.Image.FromStream(FS)
            FS.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
