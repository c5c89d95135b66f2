''' <summary>
''' Lets the user reorder a single array of persons, families or relations and then renumbers that
''' array to match the new order. A PutList overload records the kind in ClassMode and fills m_List
''' with one BaseID/Name entry per element. The load handler shows the list, and the Up/Down buttons
''' swap neighbouring entries. On OK the matching Update routine deep-copies the public array,
''' rebuilds it in list order with each ID set to its new position, and for persons also rewrites
''' the person IDs held in m_Family and m_Relation. The public arrays must be set and PutList called
''' before the dialog is shown.
''' </summary>
Public Class ListEditDialog
	''' <summary>
	''' 0 until a PutList overload runs, then 1 for persons, 2 for families and 3 for relations;
	''' with 0, OK only closes the dialog.
	''' </summary>
	Private ClassMode As Integer = 0
	Public m_Person() As clsPerson
	Public m_Family() As clsFamily
	Public m_Relation() As clsRelation

	Private Structure tpList
		Public BaseID As Integer
		Public Name As String
	End Structure
	''' <summary>
	''' Current display order; BaseID is the element's ID at load time, and the Update routines use
	''' it as the element's old array index.
	''' </summary>
	Private m_List() As tpList
	Private m_DialogTitle As String = "IDの整理"

	Property DialogTitle() As String
		Get
			Return m_DialogTitle
		End Get
		Set(ByVal Value As String)
			m_DialogTitle = Value
		End Set
	End Property

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Select Case ClassMode
			Case 1
				Call UpdatePerson()
			Case 2
				Call UpdateFamily()
			Case 3
				Call UpdateRelation()
		End Select

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub



	Sub PutList(ByVal Person() As clsPerson)

		Dim sList() As String = Nothing
		Dim i As Integer = -1

		ClassMode = 1

		If Not Person Is Nothing Then
			For Each p As clsPerson In Person
				i = i + 1
				ReDim Preserve sList(i)
				' Each entry is "ID;ID;name"; MakeList reads only the first and third fields.
				sList(i) = p.ID & ";" & p.ID & ";" & p.LastName & " " & p.FirstName
			Next
		End If

		' ﾘｽﾄ作成
		MakeList(sList)
	End Sub

	Sub PutList(ByVal Family() As clsFamily)
		Dim sList() As String = Nothing
		Dim i As Integer = -1

		ClassMode = 2

		If Not Family Is Nothing Then
			For Each f As clsFamily In Family
				i = i + 1
				ReDim Preserve sList(i)
				sList(i) = f.ID & ";" & f.ID & ";" & f.Name
			Next
		End If

		' ﾘｽﾄ作成
		MakeList(sList)
	End Sub

	Sub PutList(ByVal Relation() As clsRelation)
		Dim sList() As String = Nothing
		Dim i As Integer = -1
		ClassMode = 3

		If Not Relation Is Nothing Then
			For Each r As clsRelation In Relation
				i = i + 1
				ReDim Preserve sList(i)
				sList(i) = r.ID & ";" & r.ID & ";" & r.Name
			Next
		End If

		' ﾘｽﾄ作成
		MakeList(sList)
	End Sub

	Private Sub MakeList(ByVal List() As String)
		Dim s() As String
		Dim sList As String
		Dim i As Integer = -1

		If Not List Is Nothing Then
			For Each sList In List
				s = Split(sList, ";")
				' Padding to eleven elements keeps s(2) in range even for an entry with fewer
				' fields.
				ReDim Preserve s(10)

				i = i + 1
				' Entries are appended after whatever m_List already holds.
				ReDim Preserve m_List(i)
				m_List(i).BaseID = CInt(s(0))
				m_List(i).Name = s(2)
			Next
		End If

	End Sub


	Private Sub ListEditDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.Text = m_DialogTitle

		Call RedrawObjectList()
	End Sub

	Private Sub RedrawObjectList()
		Dim tp As tpList

		lstObject.Items.Clear()

		If Not (m_List Is Nothing) Then
			For Each tp In m_List
				Call lstObject.Items.Add(tp.BaseID & "：" & tp.Name)
			Next
		End If
	End Sub

	Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
		Dim CurrentIdx As Integer = lstObject.SelectedIndex
		Dim tSave As tpList

		If m_List Is Nothing Then
			Exit Sub
		End If
		' Also covers no selection, where SelectedIndex is -1.
		If CurrentIdx < 1 Then
			Exit Sub
		End If

		tSave = m_List(CurrentIdx)
		m_List(CurrentIdx) = m_List(CurrentIdx - 1)
		m_List(CurrentIdx - 1) = tSave
		Call RedrawObjectList()
		' Reselecting the moved row lets repeated clicks keep moving the same item.
		lstObject.SelectedIndex = CurrentIdx - 1

	End Sub

	Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
		Dim CurrentIdx As Integer = lstObject.SelectedIndex
		Dim tSave As tpList

		If m_List Is Nothing Then
			Exit Sub
		End If
		If CurrentIdx < 0 Then
			Exit Sub
		End If
		' The last row cannot move down.
		If CurrentIdx = m_List.Length - 1 Then
			Exit Sub
		End If

		tSave = m_List(CurrentIdx)
		m_List(CurrentIdx) = m_List(CurrentIdx + 1)
		m_List(CurrentIdx + 1) = tSave
		Call RedrawObjectList()
		lstObject.SelectedIndex = CurrentIdx + 1
	End Sub

	Private Sub UpdatePerson()
		Dim TemporaryPersons() As clsPerson
		Dim i As Integer

		If Not (m_Person Is Nothing) Then
			' 配列を一旦コピー
			TemporaryPersons = Nothing
			' Copies are taken first so that the rebuild below reads from a separate array while
			' m_Person is overwritten.
			For i = 0 To m_Person.Length - 1
				ReDim Preserve TemporaryPersons(i)
				TemporaryPersons(i) = New clsPerson
				TemporaryPersons(i) = m_Person(i).DeepCopy
			Next
			m_Person = Nothing

			' 再代入（順番はListに従う）
			ReDim Preserve m_Person(TemporaryPersons.Length - 1)
			For i = 0 To m_List.Length - 1
				m_Person(i) = New clsPerson
				' With m_List ordered by BaseIDs 2,0,1, new person 0 is old person 2 and gets ID
				' 0, and a DadID of 2 becomes 0.
				m_Person(i) = TemporaryPersons(m_List(i).BaseID).DeepCopy
				m_Person(i).ID = i
				' Spouse and parent links are translated from old IDs to new positions, with -1
				' kept as "none".
				m_Person(i).SpouseID = UpdatePersonIDs(m_Person(i).SpouseID)
				m_Person(i).DadID = UpdatePersonIDs(m_Person(i).DadID)
				m_Person(i).MamID = UpdatePersonIDs(m_Person(i).MamID)
			Next

			If Not (m_Family Is Nothing) Then
				For Each f As clsFamily In m_Family
					' Person IDs held by families and relations are renumbered with the same
					' mapping.
					f.FamilyIDs = UpdatePersonIDs(f.FamilyIDs)
				Next
			End If

			If Not (m_Relation Is Nothing) Then
				For Each r As clsRelation In m_Relation
					r.RelationIDs = UpdatePersonIDs(r.RelationIDs)
					r.ArrowIDs1 = UpdatePersonIDs(r.ArrowIDs1)
					r.ArrowIDs2 = UpdatePersonIDs(r.ArrowIDs2)
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Maps a comma-separated list of old IDs to new positions, keeping their order. With order
	''' 2,0,1, "2,5" becomes "0", because any ID not found in m_List is dropped. A blank input gives
	''' "".
	''' </summary>
	Private Function UpdatePersonIDs(ByVal sPreIDs As String) As String
		Dim s() As String
		Dim j As Integer
		Dim sReturn As String = ""

		If Trim(sPreIDs) = "" Then
			Return sReturn
		End If

		s = Split(sPreIDs, ",")
		For i As Integer = 0 To s.Length - 1
			For j = 0 To m_List.Length - 1
				' Compares the string field with the integer BaseID through implicit conversion.
				If s(i) = m_List(j).BaseID Then
					If sReturn <> "" Then
						sReturn = sReturn & ","
					End If
					sReturn = sReturn & j
					Exit For
				End If
			Next
		Next

		Return sReturn

	End Function

	''' <summary>
	''' Returns -1 both for -1 input and for an ID not found in m_List.
	''' </summary>
	Private Function UpdatePersonIDs(ByVal PreID As Integer) As Integer
		Dim i As Integer
		Dim NewID As Integer = -1
		If PreID = -1 Then
			Return NewID
		End If
		For i = 0 To m_List.Length - 1
			If PreID = m_List(i).BaseID Then
				NewID = i
				Exit For
			End If
		Next

		Return NewID
	End Function

	''' <summary>
	''' Renumbers families only; person IDs inside FamilyIDs are left unchanged.
	''' </summary>
	Private Sub UpdateFamily()
		Dim TemporaryFamily() As clsFamily
		Dim i As Integer

		If m_Family Is Nothing Then
			Exit Sub
		End If

		' 配列を一旦コピー
		TemporaryFamily = Nothing
		For i = 0 To m_Family.Length - 1
			ReDim Preserve TemporaryFamily(i)
			TemporaryFamily(i) = New clsFamily
			TemporaryFamily(i) = m_Family(i).DeepCopy
		Next
		m_Family = Nothing

		' 再代入（順番はListに従う）
		ReDim Preserve m_Family(TemporaryFamily.Length - 1)
		For i = 0 To m_List.Length - 1
			m_Family(i) = New clsFamily
			m_Family(i) = TemporaryFamily(m_List(i).BaseID).DeepCopy
			m_Family(i).ID = i
		Next
	End Sub

	''' <summary>
	''' Same rebuild pattern as UpdateFamily, applied to relations.
	''' </summary>
	Private Sub UpdateRelation()
		Dim TemporaryRelation() As clsRelation
		Dim i As Integer

		If m_Relation Is Nothing Then
			Exit Sub
		End If

		' 配列を一旦コピー
		TemporaryRelation = Nothing
		For i = 0 To m_Relation.Length - 1
			ReDim Preserve TemporaryRelation(i)
			TemporaryRelation(i) = New clsRelation
			TemporaryRelation(i) = m_Relation(i).DeepCopy
		Next
		m_Relation = Nothing

		' 再代入（順番はListに従う）
		ReDim Preserve m_Relation(TemporaryRelation.Length - 1)
		For i = 0 To m_List.Length - 1
			m_Relation(i) = New clsRelation
			m_Relation(i) = TemporaryRelation(m_List(i).BaseID).DeepCopy
			m_Relation(i).ID = i
		Next

	End Sub

End Class
