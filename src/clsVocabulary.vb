' Loads a list of label strings from a file named "Language" in the working directory into Text,
' one line per entry. If that file is missing, the constructor first writes a default list, then
' loads it.
Imports System.Text

Public Class clsVocabulary
	Private FilePath As String = "Language"
	''' <summary>
	''' Index 0 is never filled, since lines start at Text(1).
	''' </summary>
	Public Text(100) As String

	Public Sub New()
		If System.IO.File.Exists(FilePath) = False Then MakeVocabularyFile(FilePath)

		LoadVocabulary(FilePath)
	End Sub

	Private Sub MakeVocabularyFile(ByVal FileName As String)
		Try
			Dim AddText As String

			' False overwrites any existing file, and Encoding.Default matches the reader in
			' LoadVocabulary.
			Dim Fs As New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
			'書き込む
			AddText = MakeVocabularyFile()
			Fs.Write(AddText)
			'閉じる
			Fs.Flush()
			Fs.Close()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Line order sets each entry's index in Text: for example, "性別" is the 15th line, so it lands
	''' in Text(15).
	''' </summary>
	Private Function MakeVocabularyFile() As String
		Dim AddText As String = ""

		AddText += "名前" & vbCrLf
		AddText += "姓" & vbCrLf
		AddText += "名" & vbCrLf
		AddText += "かな" & vbCrLf
		AddText += "せい" & vbCrLf
		AddText += "めい" & vbCrLf
		AddText += "ﾆｯｸﾈｰﾑ" & vbCrLf
		AddText += "顔写真" & vbCrLf
		AddText += "写真パス" & vbCrLf
		AddText += "生年月日" & vbCrLf
		AddText += "死亡" & vbCrLf
		AddText += "死亡年月日" & vbCrLf
		AddText += "年齢" & vbCrLf
		AddText += "血液型" & vbCrLf
		AddText += "性別" & vbCrLf
		AddText += "配偶者" & vbCrLf
		AddText += "父親" & vbCrLf
		AddText += "母親" & vbCrLf
		AddText += "郵便番号" & vbCrLf
		AddText += "住所" & vbCrLf
		AddText += "電話番号" & vbCrLf
		AddText += "携帯番号" & vbCrLf
		AddText += "イベント" & vbCrLf
		AddText += "メモ" & vbCrLf

		Return AddText
	End Function

	Private Sub LoadVocabulary(ByVal FileName As String)
		Dim Countor As Long = 0
		Dim Fs As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)

		'文字の末尾まで繰り返す
		While Fs.Peek() <> -1
			' Incrementing before storing puts the first line in Text(1); a file over 100 lines
			' would exceed Text's upper bound.
			Countor += 1
			'1行読み込む
			Text(Countor) = Fs.ReadLine()
		End While

		Fs.Close()
		Fs = Nothing
	End Sub
End Class
