' Lets the user pick people and an output template. On load, every person is listed in a checked
' list and starts checked. The file names in CONST_PERSONFORMAT_DIR fill a sorted combo, and
' choosing one shows that file's first line as its description. OK writes the checked IDs and the
' chosen file name into the two public fields, and the caller reads them after DialogResult.OK.
Imports System.IO

Public Class PersonHTML
    Public OutputPersonIDs As String = ""
    Public OutputHtmlFormat As String = ""
    ''' <summary>
    ''' People shown in the list; it may be Nothing, in which case the list stays empty and every
    ''' loop below is skipped.
    ''' </summary>
    Private xPerson() As clsPerson

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal xInPerson() As clsPerson)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        xPerson = xInPerson

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As clsPerson     '個人情報
        If xPerson IsNot Nothing Then
            For Each i In xPerson
                ' The check state is read at index Val(ID), so each person's ID must equal the
                ' position their item was added at in the load loop; for example, the third person
                ' added needs ID 2.
                If clstPersonID.GetItemChecked(Val(i.ID)) = True Then
                    ' Each ID is followed by a comma, so checking IDs 0 and 2 gives "0,2,".
                    OutputPersonIDs = OutputPersonIDs & i.ID & ","
                End If
            Next
        End If

        ' With no template to choose, the name stays "" and the caller takes its default.
        OutputHtmlFormat = CStr(cmbOutFormat.SelectedItem)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォームロード時に呼ばれる初期化処理
    ''' </summary>
    Private Sub PersonHTML_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As clsPerson   '個人情報
        With clstPersonID
            If xPerson IsNot Nothing Then
                For Each i In xPerson
                    .Items.Add(i.ID & "：" & i.LastName & " " & i.FirstName)
                Next
            End If
        End With

        ' Every person starts checked.
        SelectAllProc()

        Dim objDirectoryInfo As DirectoryInfo = New DirectoryInfo(CONST_PERSONFORMAT_DIR)
        ' Only file names are added, sorted by name; setting index 0 fires
        ' cmbOutFormat_SelectedIndexChanged, which shows that template's description.
        cmbOutFormat.Items.AddRange(objDirectoryInfo.GetFiles().Select(Function(x) x.Name).OrderBy(Function(x) x).ToArray())
        If cmbOutFormat.Items.Count > 0 Then
            cmbOutFormat.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbOutFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOutFormat.SelectedIndexChanged
        Dim FileNum As Integer = FreeFile()
        ' Any failure to open or read is swallowed, and the label keeps its previous text.
        Try
            ' The combo holds the file names, so the path is rebuilt from the folder and the
            ' item's text.
            FileOpen(FileNum, CONST_PERSONFORMAT_DIR + "\" + cmbOutFormat.SelectedItem.ToString, OpenMode.Input)
            ' The loop runs at most once: only the template's first line is shown, and an empty
            ' file leaves the label unchanged.
            While Not EOF(FileNum)
                lblOutFormatExp.Text = "説明：" + LineInput(FileNum)
                Exit While
            End While
            FileClose(FileNum)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        SelectAllProc()

    End Sub

    Private Sub cmdSelectNothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNothing.Click
        SelectNothingProc()
    End Sub

    Private Sub SelectAllProc()
        Dim i As clsPerson   '個人情報
        With clstPersonID
            If xPerson IsNot Nothing Then
                For Each i In xPerson
                    ' Uses the same ID-as-index rule as OK_Button_Click, as does
                    ' SelectNothingProc.
                    .SetItemCheckState(Val(i.ID), CheckState.Checked)
                Next
            End If
        End With
    End Sub

    Private Sub SelectNothingProc()
        Dim i As clsPerson   '個人情報
        With clstPersonID
            If xPerson IsNot Nothing Then
                For Each i In xPerson
                    .SetItemCheckState(Val(i.ID), CheckState.Unchecked)
                Next
            End If
        End With
    End Sub
End Class
