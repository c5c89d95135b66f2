' Reads and writes string settings in a per-application key under the current user's registry
' hive, with the key path built from AppName and Section.
Imports Microsoft.Win32

Public Class clsReg

    '（内容）指定のレジストリキーに登録されている書式を取得する
    Public Function Get_Setting(ByVal AppName As String, _
                ByVal Section As String, ByVal Key As String, _
                ByVal DefaultSetting As String) As String
        Dim rk As RegistryKey
        Dim SubKey As String
        Dim sAns As String

        Try
            sAns = ""
            SubKey = "SOFTWARE\\" & AppName & "\\" & Section & "\\1.0"
            rk = Registry.CurrentUser.OpenSubKey(SubKey, False)

            If Not rk Is Nothing Then
                ' A missing value also returns DefaultSetting, through GetValue's default
                ' argument.
                sAns = CStr(rk.GetValue(Key, DefaultSetting))
                rk.Close()
            Else
                sAns = DefaultSetting
            End If
        Catch
            ' Any error gives an empty string, not DefaultSetting.
            sAns = ""
        End Try
        Return sAns
    End Function

    '（内容）指定のレジストリキーに書式値を登録する
    Public Sub Save_Setting(ByVal AppName As String, _
                    ByVal Section As String, ByVal Key As String, _
                    ByVal Setting As String)
        Dim rk As RegistryKey
        Dim SubKey As String

        ' All errors are swallowed, so a failed save is silent to the caller.
        Try
            SubKey = "SOFTWARE\\" & AppName & "\\" & Section & "\\1.0"
            ' Opened writable and created when absent, so the first save makes the key.
            rk = Registry.CurrentUser.OpenSubKey(SubKey, True)

            If rk Is Nothing Then
                rk = Registry.CurrentUser.CreateSubKey(SubKey)
            End If
            If Not rk Is Nothing Then
                rk.SetValue(Key, Setting)
                rk.Close()
            End If

        Catch
        End Try
    End Sub

End Class
