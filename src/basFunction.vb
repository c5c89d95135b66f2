Option Strict On
Option Explicit On

Module basFunction

    ''' <summary>
    ''' ファイルパスから有効パスを抽出し、イメージを取得します。
    ''' </summary>
    ''' <param name="sOpenFilePath">このファイルパスを基準に有効パスを判断します。</param>
    ''' <param name="sCheckPath">有効パス抽出元</param>
    ''' <returns> sCheckPathから抽出された有効パスによって取得されたイメージ。</returns>
    ''' <remarks>有効パス抽出はChangeEffectivePath関数が使用されています。</remarks>
    Public Function ChangeEffectiveImage(ByVal sOpenFilePath As String, ByVal sCheckPath As String) As Image

        Dim sImagePath As String = ""
        ChangeEffectiveImage = Nothing

        'sImagePathに有効パスを返す
        sImagePath = ChangeEffectivePath(sOpenFilePath, sCheckPath)
        ' When no file is found, Nothing is returned without a message.
        If sImagePath = "" Then
            'イメージファイルなし
        Else
            'イメージファイルあり
            Try
                ' Read through a stream, so that a "\" path also opens under Mono; the file is not
                ' kept locked.
                ChangeEffectiveImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(sImagePath)))
            Catch ex As Exception
                ' Any load failure, including a file that is not a valid image, shows the caller's
                ' path and returns Nothing.
                MsgBox("'" & sCheckPath & "'" & vbCrLf & _
                        "イメージファイルが見つかりませんでした。", _
                        MsgBoxStyle.Critical, "イメージの取得")
            End Try


        End If

        Return ChangeEffectiveImage

    End Function

    ''' <summary>
    ''' ファイルパスから有効パスを抽出します。
    ''' </summary>
    ''' <param name="sOpenFilePath">このファイルパスを基準に有効パスを判断します。</param>
    ''' <param name="sCheckPath">有効時に返されるパス</param>
    ''' <returns>sCheckPathから抽出された有効パス</returns>
    ''' <remarks>sCheckPathが存在しない場合、sOpenFilePathのディレクトリと
    ''' sCheckPathを合わせたパスが存在するかどうか調べ、存在しない場合は
    ''' 空文字列を返します。</remarks>
    Public Function ChangeEffectivePath(ByVal sOpenFilePath As String, ByVal sCheckPath As String) As String
        '実行中のPathに読み込む画像がなければ、ルール上ある場所を探す

        'ルール上のパスを返す
        Dim sRuleFile As String = ""

        If Dir(sCheckPath) <> "" Then
            'そのⅮirに存在する
            sRuleFile = sCheckPath
        Else
            '存在しない
            Dim sDirPath As String = ""
            If sOpenFilePath <> "" Then
                sDirPath = GetDirPathFromFilePath(sOpenFilePath)
            End If
            ' No separator is added because the directory already ends in "\". With no open file
            ' this repeats the first check.
            If Dir(sDirPath & sCheckPath) <> "" Then
                '読み込み中のディレクトリと画像ファイルまでのパスを合わせて保存
                'ディレクトリ内の画像を取得
                sRuleFile = sDirPath & sCheckPath
            Else
                'イメージパスをセットしても、Rule上にも実在しない場合NullString
            End If

        End If

        Return sRuleFile
    End Function

    ''' <summary>
    ''' ファイルパスから、ファイル名を返します。
    ''' </summary>
    ''' <param name="sFilePath">処理するファイルパス</param>
    ''' <returns>ファイル名</returns>
    Public Function GetFileNameFromFilePath(ByVal sFilePath As String) As String
        'sFilePathからファイルPathマイナスディレクトリパスを戻り値とする
        Dim sFileName As String = ""
        If sFilePath = "" Then
        Else
            Dim sEllement() As String
            sEllement = Split(Replace(sFilePath, "/", "\"), "\")
            ' "/" counts as "\". Returns the whole input when it has neither, and "" when it ends in
            ' one.
            sFileName = sEllement(sEllement.Length - 1)
        End If

        Return sFileName
    End Function

    ''' <summary>
    ''' ファイルパスからディレクトリパスを返します。
    ''' </summary>
    ''' <param name="sFilePath">処理するファイルパス</param>
    ''' <returns>ディレクトリパス</returns>
    Public Function GetDirPathFromFilePath(ByVal sFilePath As String) As String
        'sFilePathからディレクトリパスを戻り値とする
        Dim sDirPath As String = ""
        If sFilePath = "" Then
        Else
            Dim sEllement() As String
            sEllement = Split(Replace(sFilePath, "/", "\"), "\")
            ' Strips only the last segment, so the trailing backslash is kept: "C:\a\b.ftr" gives
            ' "C:\a\". A path with neither "\" nor "/" gives "".
            sDirPath = Mid(sFilePath, 1, Len(sFilePath) - Len(sEllement(sEllement.Length - 1)))
        End If

        Return sDirPath
    End Function

    ''' <summary>
    ''' URL やファイルを既定のプログラム(ブラウザ)で開きます。
    ''' </summary>
    ''' <param name="sTarget">開く URL またはファイルパス(" で括られていても可)</param>
    ''' <remarks>Mono のシェル実行は URL や文書を xdg-open へ渡さないため、Unix では xdg-open を名前で呼びます。</remarks>
    Public Sub OpenWithShell(ByVal sTarget As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & sTarget.Trim(""""c) & """")
        Else
            Process.Start(sTarget)
        End If
    End Sub

    ''' <summary>
    ''' 印刷可能領域を返します。
    ''' </summary>
    ''' <remarks>Mono は PrintableArea を返さない(空)ため、その時は用紙全体を返します。</remarks>
    Public Function PrintableArea(ByVal PageSettings As System.Drawing.Printing.PageSettings) As RectangleF
        If PageSettings.PrintableArea.IsEmpty Then
            Return New RectangleF(0, 0, PageSettings.PaperSize.Width, PageSettings.PaperSize.Height)
        End If
        Return PageSettings.PrintableArea
    End Function

End Module
