''' <summary>
''' Lets the user pick entries from a list built from person, family and relation arrays. The caller
''' sets the title, the selection mode and the optional position and size, passes arrays through
''' PutList, and may preset SelectValues to preselect rows. On load the arrays are added in a fixed
''' order as "ID：name" rows. OK or a double-click collects the selected row positions into
''' SelectValues and closes, returning Cancel when nothing is selected. The Cancel button clears
''' SelectValues. The values returned are list positions, not IDs.
''' </summary>
Public Class ListDialog
    Public FormTop As String = ""
    Public FormLeft As String = ""
    Public FormWidth As String = ""
    Public FormHeight As String = ""
    Private m_DialogTitle As String = "一覧"
    Private m_SelectMode As SelectionMode = SelectionMode.None
    Private m_Person As clsPerson()
    Private m_Family As clsFamily()
    Private m_Relation As clsRelation()
    ''' <summary>
    ''' Comma-separated zero-based row positions, both read as preselection input on load and
    ''' written as the result. For example, "0,3" means the first and fourth rows.
    ''' </summary>
    Public SelectValues As String = ""
    '***********************************************************
    '**　処理概要　： コンストラクタ
    '***********************************************************
    Public Sub New()
        ' この呼出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    '***********************************************************
    '**　処理概要　： タイトル
    '***********************************************************
    Public Property DialogTitle() As String
        Get
            Return m_DialogTitle
        End Get
        Set(ByVal value As String)
            m_DialogTitle = value
        End Set
    End Property

    '***********************************************************
    '**　処理概要　： 複数選択モード
    '***********************************************************
    Public Property SelectMode() As SelectionMode
        Get
            Return m_SelectMode
        End Get
        Set(ByVal value As SelectionMode)
            m_SelectMode = value
        End Set
    End Property
    '***********************************************************
    '**　処理概要　： リストデータを受け取る
    '***********************************************************
    Public Sub PutList(ByVal Person As clsPerson())
        ' リストデータを受け取る
        m_Person = Person
    End Sub
    '***********************************************************
    '**　処理概要　： リストデータを受け取る
    '***********************************************************
    Public Sub PutList(ByVal Family As clsFamily())
        ' リストデータを受け取る
        m_Family = Family
    End Sub
    '***********************************************************
    '**　処理概要　： リストデータを受け取る
    '***********************************************************
    Public Sub PutList(ByVal Relation As clsRelation())
        ' リストデータを受け取る
        m_Relation = Relation
    End Sub
    '***********************************************************
    '**　処理概要　： ＯＫ処理
    '***********************************************************
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' ＯＫ処理
        Call ReturnOK()
    End Sub
    '***********************************************************
    '**　処理概要　： ＯＫ処理
    '***********************************************************
    Private Sub ReturnOK()
        ' ＯＫ処理
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' The selection is read before closing. If it is empty, the result is downgraded to
        ' Cancel, so callers see OK only with at least one position. With the default None mode
        ' nothing can be selected, so this path returns Cancel.
        Me.SelectValues = Me.GetSelectValues()
        If Me.SelectValues = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Close()
    End Sub

    '***********************************************************
    '**　処理概要　：　キャンセル処理
    '***********************************************************
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' キャンセル処理
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' Clearing the value means a caller reading SelectValues after Cancel gets empty text,
        ' even if it passed a preselection in.
        Me.SelectValues = ""
        Close()

    End Sub

    '***********************************************************
    '**　処理概要　：　フォームロード時の処理
    '***********************************************************
    Private Sub ListDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' フォームロード時の処理

        Dim objPerson As clsPerson
        Dim objFamily As clsFamily
        Dim objRelation As clsRelation
        Dim sbuf As String
        Dim Card() As String

        Me.Text = m_DialogTitle
        ' An empty string keeps the designer's value. Anything else goes through Val, so "120"
        ' gives 120, and text with no leading number gives 0.
        If FormTop <> "" Then
            Me.Top = CInt(Val(FormTop))
        End If
        If FormLeft <> "" Then
            Me.Left = CInt(Val(FormLeft))
        End If
        If FormWidth <> "" Then
            Me.Width = CInt(Val(FormWidth))
        End If
        If FormHeight <> "" Then
            Me.Height = CInt(Val(FormHeight))
        End If

        With lstObject
            ' The mode is applied before the preselection below, because SetSelected throws when
            ' the mode is None.
            .SelectionMode = m_SelectMode
            ' Rows are appended as persons, then families, then relations, and positions count
            ' across all three. With two persons and three families, the first family is row 2.
            If m_Person Is Nothing = False Then
                For Each objPerson In m_Person
                    .Items.Add(objPerson.ID & "：" & objPerson.LastName & " " & objPerson.FirstName)
                Next
            End If

            If m_Family Is Nothing = False Then
                For Each objFamily In m_Family
                    .Items.Add(objFamily.ID & "：" & objFamily.Name)
                Next
            End If
            If m_Relation Is Nothing = False Then
                For Each objRelation In m_Relation
                    .Items.Add(objRelation.ID & "：" & objRelation.Name)
                Next
            End If

            If SelectValues <> "" Then
                Card = Split(SelectValues, ",")
                For Each sbuf In Card
                    ' Val turns each piece into a position. A position at or past the item count
                    ' makes SetSelected throw. In One mode each later position replaces the
                    ' earlier selection.
                    .SetSelected(CInt(Val(sbuf)), True)
                Next
            End If
        End With
    End Sub
    '***********************************************************
    '**　処理概要　：　ダブルクリック
    '***********************************************************
    Private Sub lstObject_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstObject.DoubleClick

        ' ダブルクリック
        Call ReturnOK()

    End Sub

    '***********************************************************
    '**　処理概要　： 選択した値をカンマ区切りで取得する
    '***********************************************************
    Private Function GetSelectValues() As String

        ' 選択した値をカンマ区切りで取得する

        Dim ReturnValue As String = ""
        Dim lCount As Integer
        With lstObject
            ' Items are scanned in list order, so positions come out ascending whatever the click
            ' order. With rows 3 and 0 selected, the result is "0,3".
            For lCount = 0 To .Items.Count - 1
                If .GetSelected(lCount) = True Then
                    If ReturnValue <> "" Then
                        ReturnValue = ReturnValue & ","
                    End If
                    ' The row position is stored, not the ID. A caller maps it back using the same
                    ' array order given to PutList.
                    ReturnValue = ReturnValue & lCount
                End If
            Next
        End With

        Return ReturnValue
    End Function
End Class
