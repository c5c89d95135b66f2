''' <summary>
''' Lets the user edit a person's events on deep copies and commits them only on OK. Load copies and
''' sorts the events into m_Events. MakeList then rebuilds the list box so its rows line up with
''' m_Events by position. Selecting a row fills the input fields, and Add and Change write those
''' fields into an event through SetEvent, re-sort, and rebuild the list. OK writes the sorted
''' copies back to m_Person, while Cancel leaves the person untouched.
''' </summary>
Public Class EventEdit
	'編集する人物(呼び出し元が設定し、閉じた後に読み戻す)
	Public m_Person As clsPerson

	'編集中のイベント(人物のイベントの複製)
	Private m_Events As New List(Of clsEventInfo)

	Private Sub EventEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If Not m_Person Is Nothing AndAlso Not m_Person.EventInfo Is Nothing Then
			For Each x As clsEventInfo In m_Person.EventInfo
				' Copies keep edits away from the person until OK, so Cancel simply drops them.
				m_Events.Add(x.DeepCopy())
			Next
		End If
		m_Events.Sort()
		Call MakeList(-1)
	End Sub

	'一覧の作成
	Private Sub MakeList(ByVal SelectIndex As Integer)
		lstEvent.Items.Clear()
		For Each x As clsEventInfo In m_Events
			lstEvent.Items.Add(Format(x.Day, "yyyy/MM/dd") & " " & x.Name)
		Next
		' -1 leaves nothing selected, and the selection handler ignores negative indexes.
		lstEvent.SelectedIndex = SelectIndex
	End Sub

	'入力欄の内容をイベントに設定
	Private Sub SetEvent(ByVal x As clsEventInfo)
		x.Name = txtName.Text
		' .Date drops the picker's time of day.
		x.Day = dtpDay.Value.Date
		x.PhotoPath = txtPhotoPath.Text
		x.Memo = txtMemo.Text
	End Sub

	Private Sub lstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEvent.SelectedIndexChanged
		If lstEvent.SelectedIndex < 0 Then Exit Sub
		With m_Events(lstEvent.SelectedIndex)
			txtName.Text = .Name
			dtpDay.Value = .Day
			txtPhotoPath.Text = .PhotoPath
			txtMemo.Text = .Memo
		End With
	End Sub

	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		Dim x As New clsEventInfo
		Call SetEvent(x)
		m_Events.Add(x)
		m_Events.Sort()
		' Reselects the added event wherever sorting placed it.
		Call MakeList(m_Events.IndexOf(x))
	End Sub

	Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
		If lstEvent.SelectedIndex < 0 Then Exit Sub
		Dim x As clsEventInfo = m_Events(lstEvent.SelectedIndex)
		Call SetEvent(x)
		m_Events.Sort()
		Call MakeList(m_Events.IndexOf(x))
	End Sub

	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		If lstEvent.SelectedIndex < 0 Then Exit Sub
		' List rows match m_Events positions because MakeList adds them in the same order.
		m_Events.RemoveAt(lstEvent.SelectedIndex)
		Call MakeList(-1)
	End Sub

	Private Sub btnPhotoPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhotoPath.Click
		Dim fd As New OpenFileDialog
		fd.FileName = txtPhotoPath.Text
		fd.Filter = "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
		fd.Title = "イメージ ファイルの選択"
		fd.RestoreDirectory = True
		If fd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtPhotoPath.Text = fd.FileName
		fd.Dispose()
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		'日付順で人物に戻す
		If m_Events.Count = 0 Then
			' An empty list is stored as Nothing rather than an empty array, and m_Person must be
			' set before OK.
			m_Person.EventInfo = Nothing
		Else
			m_Person.EventInfo = m_Events.ToArray()
		End If

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
End Class
