' Shows and keeps the program's license state. On construction the form reads the stored license
' number from CONST_LICENSE_FILE through clsFile and checks it, so LicenseFlag is set before the
' dialog is displayed. On load, and again on every edit of the text box, CheckLicense compares the
' number with a fixed value, sets LicenseFlag and rewrites the stored file. ExpLicense then shows
' a message based only on that flag. The link label opens a web page through OpenWithShell.
Imports System

Public Class License
    Public LicenseNo As String = ""
    Public LicenseFlag As Boolean = False
    '***********************************************************
    '**　処理概要　： コンストラクタ
    '***********************************************************
    Public Sub New()

        Dim objFile As clsFile
        Me.InitializeComponent()                          ' この呼出しは、Windows フォーム デザイナで必要です。

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        
        objFile = New clsFile
        ' A false result from ReadFile resets LicenseNo to empty, so a missing or unreadable file
        ' is treated as having no license.
        If objFile.ReadFile(CONST_LICENSE_FILE, LicenseNo) = False Then
            LicenseNo = ""
        End If
        objFile = Nothing
        ' Running the check here sets LicenseFlag even if a caller only creates the form and never
        ' shows it.
        Call CheckLicense(LicenseNo)
    End Sub 'New
    '***********************************************************
    '**　処理概要　：ＯＫ処理
    '***********************************************************
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    '***********************************************************
    '**　処理概要　：初期処理
    '***********************************************************
    Private Sub License_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This assignment can raise TextChanged, which repeats the check; the explicit calls below
        ' still run when the text is unchanged.
        txtLicense.Text = LicenseNo
        Call CheckLicense(LicenseNo)
        Call ExpLicense()
    End Sub
    '***********************************************************
    '**　処理概要　： ライセンス入力
    '***********************************************************
    Private Sub txtLicense_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLicense.TextChanged
        ' Every keystroke re-checks and rewrites the stored file, so any text that does not match
        ' clears the saved number at once.
        LicenseNo = txtLicense.Text
        Call CheckLicense(LicenseNo)
        Call ExpLicense()
    End Sub
    '***********************************************************
    '**　処理概要　： ライセンスをチェックする
    '***********************************************************
    Private Sub CheckLicense(ByVal No As String)
        ' ライセンスを判断する
        Dim objFile As clsFile
        objFile = New clsFile
        ' Only an exact match sets the flag. After either branch the file holds either this value
        ' or an empty string, never a partial entry.
        If No = "19a78b12c06d19e77f04g23" Then
            LicenseFlag = True     ' ライセンスあり
            Call objFile.WriteFile(CONST_LICENSE_FILE, No)
        Else
            LicenseFlag = False    ' ライセンスなし
            Call objFile.WriteFile(CONST_LICENSE_FILE, "")
        End If
        objFile = Nothing
    End Sub
    '***********************************************************
    '**　処理概要　：　ライセンスの説明
    '***********************************************************
    Private Sub ExpLicense()
        ' The message depends only on LicenseFlag, so CheckLicense must run before this method.
        If LicenseFlag = True Then
            lblExp.ForeColor = Drawing.Color.Red
            lblExp.Text = "お買い上げありがとうございます。"
        Else
            lblExp.ForeColor = Drawing.Color.Black
            lblExp.Text = "ライセンスを入力してください。"
        End If
    End Sub
    '***********************************************************
    '**　処理概要　：　リンクラベルをクリック
    '***********************************************************
    Private Sub lnklblLicense_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblLicense.LinkClicked
        lnklblLicense.LinkVisited = True
        OpenWithShell("http://tools.example/program/familytreetools/prelic.html")
    End Sub
End Class
