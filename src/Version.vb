''' <summary>
''' 自己管理レベルイベント処理デリゲート
''' </summary>
''' <param name="sender">ボタンオブジェクト</param>
''' <remarks></remarks>
Public Delegate Sub objPersonDelegate(ByVal sender As Object)

''' <summary>
''' 自己管理個人イベント(親子付き)処理デリゲート
''' </summary>
''' <param name="sender">自分自身</param>
''' <param name="senderObject">編集元オブジェクト</param>
''' <remarks></remarks>
Public Delegate Sub objPersonDelegate2(ByVal sender As Object, ByVal senderObject As Object)

''' <summary>
''' About dialog. The caller passes in the version shown, and the constructor overwrites the
''' designer's placeholder text in lblVersion.
''' </summary>
Public Class Version

    ''' <summary>
    ''' Versionコンストラクタ
    ''' </summary>
    ''' <param name="sVersion"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sVersion As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblVersion.Text = sVersion

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下イベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' フォーム読込み時イベント処理
    ''' </summary>
    ''' <param name="sender">自分自身</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Version_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' メーカーロゴクリックイベント処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub picPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPR.Click

        ' Process.Start hands the address to the shell, so it opens in the user's default browser.
        ' Any exception it raises is not caught here.
        OpenWithShell(basConst.CONST_MY_URL)

    End Sub

End Class
