Option Strict On

''' <summary>
''' ファイル管理クラス
''' </summary>
''' <remarks></remarks>
Public Class clsFile
    '----------------------------------
    'ファイルの書き込み
    '----------------------------------
    Public Function WriteFile(ByVal FilePath As String, ByVal WriteText As String) As Boolean
        ' Stays False on every early exit and on any exception, which the empty Catch
        ' swallows.
        WriteFile = False
        Try
            If FilePath = "" Then MsgBox("ファイル名を指定してください", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "ファイルエラー") : Exit Function

            Dim Pos As Integer
            Dim FolderPath As String
            ' The folder is everything before the last "\": "C:\tree\a.txt" gives Pos 7 and
            ' "C:\tree" ("/" counts as "\"). With neither, Pos is -1, Mid raises, and the result is False.
            Pos = Replace(FilePath, "/", "\").LastIndexOf("\")
            FolderPath = Mid(FilePath, 1, Pos)
            ' Dir returns "" when the folder is missing, and only then is the user asked.
            If Dir(FolderPath, FileAttribute.Directory) = "" Then
                Dim Ret As Integer
                Ret = MsgBox("保存フォルダが見つかりません。" & vbCrLf & "作成しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "フォルダの有無")
                Select Case Ret
                    Case MsgBoxResult.Yes
                        MkDir(FolderPath)
                    Case MsgBoxResult.No
                        Exit Function
                End Select
            End If

            ' An existing file at FilePath is overwritten.
            Dim Writer As New System.IO.StreamWriter(FilePath)          'ファイルの書き込み
            Writer.Write(WriteText)
            Writer.Close()
            WriteFile = True
        Catch
        End Try
    End Function
    '----------------------------------
    'ファイルの読み込み
    '----------------------------------
    Public Function ReadFile(ByVal FilePath As String, ByRef ReadText As String) As Boolean
        ReadFile = False
        Try
            If FilePath = "" Then MsgBox("ファイル名を指定してください", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "ファイルエラー") : Exit Function
            ' A missing file returns False without a message. The full path lets Mono find a
            ' relative "\" path too.
            If System.IO.File.Exists(System.IO.Path.GetFullPath(FilePath)) = False Then Exit Function

            Dim Reader As New System.IO.StreamReader(FilePath)          'ファイルの読み込み
            ReadText = Reader.ReadToEnd()
            Reader.Close()
            ReadFile = True
        Catch
        End Try
    End Function
    '----------------------------------
    '相対パスをhttpパスからローカルパスへ
    '----------------------------------
    Public Function GetLocalPath(ByVal BaseDirectory As String, ByVal RelativePath As String) As String
        Dim _LocalPath As String = ""

        ' BaseDirectory must be absolute or Uri raises, and nothing here catches it. Keep its
        ' trailing "\": with "a.jpg", base "C:\tree\" gives "C:\tree\a.jpg" but "C:\tree"
        ' gives "C:\a.jpg".
        Dim absBaseUri As New Uri(BaseDirectory)
        Dim absUri As New Uri(absBaseUri, RelativePath)
        _LocalPath = Replace(absUri.LocalPath, "/", "\")

        GetLocalPath = _LocalPath
    End Function
    '----------------------------------
    'ローカルパスをhttpパスから相対パスへ
    '----------------------------------
    Public Function GetRelativePath(ByVal BaseDirectory As String, ByVal LocalPath As String) As String
        Dim _relativePath As String = ""

        Dim baseUri As New Uri(BaseDirectory)
        Dim absUri As New Uri(baseUri, LocalPath)
        ' MakeRelativeUri escapes characters such as spaces ("a b.jpg" becomes "a%20b.jpg").
        ' UnescapeDataString turns them back, leaving a "+" as it is, before "/" is changed to "\".
        _relativePath = Uri.UnescapeDataString(baseUri.MakeRelativeUri(absUri).ToString())
        _relativePath = Replace(_relativePath, "/", "\")

        GetRelativePath = _relativePath
    End Function
End Class
