' Downloads a web page as text and chooses the encoding used to decode it. GetHtml fetches the raw
' bytes and uses the caller's Encoding when one is given. Otherwise it asks the shared GetCode to
' guess an encoding from the bytes, and uses UTF-8 when GetCode returns Nothing. GetCode first
' checks for control bytes that point to UTF-16, then looks for JIS escape sequences. Last, it
' scores the bytes separately as Shift_JIS, EUC-JP and UTF-8, and returns the encoding with the
' strictly highest score.
Imports System.Text
Imports System.Net

''' <summary>
''' Htmlファイル管理クラス
''' </summary>
''' <remarks></remarks>
Public Class clsHTML

    '================================================
    'html文字列の取得
    '================================================
    Public Function GetHtml(ByVal URL As String, Optional ByVal Encd As Encoding = Nothing) As String
        Dim Web As New WebClient
        Dim Html As String = ""
        Try
            ' Any download error leaves Html as "". When GetCode finds no winner, such as for
            ' plain ASCII, the bytes are read as UTF-8, which reads ASCII unchanged.
            Dim ByteData As Byte() = Web.DownloadData(URL)
            Dim Cd As Encoding
            ' A caller-supplied Encoding skips detection entirely, even when the bytes do not
            ' match it.
            If Encd Is Nothing Then
                Cd = GetCode(ByteData)
                If Cd Is Nothing Then Cd = Encoding.UTF8
            Else
                Cd = Encd
            End If
            Dim WebHTML As String
            WebHTML = Cd.GetString(ByteData)
            Html = WebHTML
            Dim aa
            aa = Nothing
        Catch ex As Exception
        End Try

        ' This is "" when the download or the decoding throws, so a failed fetch looks the same as
        ' an empty page.
        Return Html
    End Function
    '----------------------------------
    '文字コード判定
    '----------------------------------
    Shared Function GetCode(ByVal byts() As Byte) As System.Text.Encoding
        Dim byte1 As Byte
        Dim byte2 As Byte
        Dim i As Integer

        'ユニコード判定用の文字数
        Dim unc As Integer = 0
        Dim utf8 As Integer = 0
        Dim sjis As Integer = 0
        Dim euc As Integer = 0
        Dim uni As Integer = 0
        Dim byteLength As Integer = byts.Length

        'ユニコード判定
        For i = 0 To byteLength - 1
            ' Any byte 0x00–0x06, 0x7F or 0xFF ends detection after this loop. A NUL counts toward
            ' UTF-16 only when it follows a byte ≤0x7F and is neither the first nor the last byte.
            ' For 41 00 42 00, the NUL at index 1 counts and the one at index 3 does not, so uni
            ' is 1.
            If byts(i) <= &H6S OrElse _
                byts(i) = &H7FS OrElse _
                byts(i) = &HFFS Then
                'テキストには通常出現しない制御コード
                unc += 1

                If i < byteLength - 1 AndAlso _
                    byts(i) = &H0S AndAlso _
                    0 < i AndAlso _
                    byts(i - 1) <= &H7FS Then
                    'ASCII文字の後のNULはUnicodeの可能性がある
                    uni += 1
                End If
            End If
        Next

        ' Control bytes without such a NUL return Nothing before any Japanese scoring is done.
        If unc > 0 Then
            If uni > 0 Then
                Return System.Text.Encoding.Unicode
            End If
            Return Nothing
        End If

        'JISコード判定
        For i = 0 To byteLength - 2
            byte1 = byts(i)
            byte2 = byts(i + 1)
            ' An ESC byte decides the result at once when it is followed by a byte ≥0x80 or by a
            ' recognised sequence. The index guards keep i+2 through i+5 inside the array. An ESC
            ' that matches nothing is skipped.
            If byte1 = &H1BS Then
                If byte2 >= &H80S Then 'VISは登録されていないコードらしい
                    '登録されていないコードと分かっているので即時に返す
                    Return System.Text.Encoding.ASCII
                End If

                If i < byteLength - 2 AndAlso _
                    byte2 = &H24S AndAlso _
                    byts(i + 2) = &H40S Then
                    'JIS_C_6226-1978
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < byteLength - 2 AndAlso _
                    byte2 = &H24S AndAlso _
                    byts(i + 2) = &H42S Then
                    'JIS_X_0208-1983
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < byteLength - 5 AndAlso _
                    byte2 = &H26S AndAlso _
                    byts(i + 2) = &H40S AndAlso _
                    byts(i + 3) = &H1BS AndAlso _
                    byts(i + 4) = &H24S AndAlso _
                    byts(i + 5) = &H42S Then
                    'JIS_X_0208-1990
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < byteLength - 3 AndAlso _
                    byte2 = &H24S AndAlso _
                    byts(i + 2) = &H28S AndAlso _
                    byts(i + 3) = &H44S Then
                    'JIS_X_0212-1990
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < byteLength - 2 AndAlso _
                    byte2 = &H28S AndAlso _
                    (byts(i + 2) = &H42S OrElse _
                    byts(i + 2) = &H4AS) Then 'ASCII
                    Return System.Text.Encoding.GetEncoding(50220)
                ElseIf i < byteLength - 2 AndAlso _
                    byte2 = &H28S AndAlso _
                    byts(i + 2) = &H49S Then '半角カナ
                    Return System.Text.Encoding.GetEncoding(50220)
                End If
            End If
        Next
        ' Each scoring pass runs on its own. Advancing i inside the For skips trail bytes, so no
        ' byte is scored twice in the same pass.
        For i = 0 To byteLength - 2
            byte1 = byts(i)
            byte2 = byts(i + 1)
            If (&H81S <= byte1 AndAlso byte1 <= &H9FS OrElse _
                    &HE0S <= byte1 AndAlso byte1 <= &HFCS) AndAlso _
                    ((&H40S <= byte2 AndAlso byte2 <= &H7ES) OrElse _
                    (&H80S <= byte2 AndAlso byte2 <= &HFCS)) Then
                '漢字コードらしい
                sjis += 2
                i += 1
            End If
        Next
        For i = 0 To byteLength - 2
            byte1 = byts(i)
            byte2 = byts(i + 1)
            ' The two-byte branch also takes 8E followed by A1–DF, so the three-byte branch fires
            ' only when 8E is followed by E0–FE.
            If (&HA1S <= byte1 AndAlso byte1 <= &HFEs AndAlso _
                &HA1S <= byte2 AndAlso byte2 <= &HFEs) OrElse _
                (byte1 = &H8Es AndAlso _
                &HA1S <= byte2 AndAlso byte2 <= &HDFS) Then
                '2バイト文字コードらしい
                euc += 2
                i += 1
            ElseIf i < byteLength - 2 AndAlso _
                byte1 = &H8Es AndAlso _
                &HA1S <= byte2 AndAlso byte2 <= &HFES AndAlso _
                &HA1S <= byts(i + 2) AndAlso byts(i + 2) <= &HFES Then
                '3バイト文字コードらしい
                euc += 3
                i += 2
            End If
        Next
        For i = 0 To byteLength - 2
            byte1 = byts(i)
            byte2 = byts(i + 1)
            ' Only two-byte and three-byte UTF-8 sequences add to the score.
            If (&HC0S <= byte1 AndAlso byte1 <= &HDFS AndAlso _
                &H80S <= byte2 AndAlso byte2 <= &HBFS) Then
                utf8 += 2
                i += 1
            ElseIf i < byteLength - 2 AndAlso _
                &HE0S <= byte1 AndAlso byte1 <= &HEFS AndAlso _
                &H80S <= byte2 AndAlso byte2 <= &HBFS AndAlso _
                &H80S <= byts(i + 2) AndAlso byts(i + 2) <= &HBFS Then
                utf8 += 3
                i += 2
            End If
        Next
        ' For the UTF-8 bytes E3 81 82, the sjis pass scores 2 on E3 81, euc scores 0 and utf8
        ' scores 3, so UTF8 wins. A tie such as sjis 4, euc 4, utf8 0, or all scores 0, falls
        ' through to Nothing.
        If euc > sjis AndAlso _
            euc > utf8 Then
            Return System.Text.Encoding.GetEncoding(51932)
        ElseIf sjis > euc AndAlso _
            sjis > utf8 Then
            Return System.Text.Encoding.GetEncoding(932)
        ElseIf utf8 > euc AndAlso _
            utf8 > sjis Then
            Return System.Text.Encoding.UTF8
        End If

        Return Nothing
    End Function

End Class
