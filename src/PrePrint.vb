''' <summary>
''' 家系図の出力
''' </summary>
''' <remarks>印刷したい情報を選択するための前処理フォーム</remarks>
Public Class PrePrint
    Public PersonFlag As Boolean = True
    Public FamilyFlag As Boolean = True
    Public RelationFlag As Boolean = True
    ''' <summary>
    ''' Set to -1 when no family is to be printed; otherwise it holds the combo's SelectedIndex,
    ''' which is a position in the array passed to PutList (the load handler adds items in array
    ''' order), not a clsFamily ID.
    ''' </summary>
    Public PrintFamilyID As Integer = -1
    Private m_Family() As clsFamily

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Public Sub New(ByVal Title As String, _
                   Optional ByVal Exp As String = "印刷したい情報を選択してください。", _
                   Optional ByVal Value1 As String = "家系図を印刷")

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Text = Title
        Me.lblExp.Text = Exp
        Me.lblFamilyTree.Text = Value1
    End Sub
    ''' <summary>
    ''' Call before the form is shown, because the load handler fills the combo from this array;
    ''' without a call the combo stays empty.
    ''' </summary>
    Public Sub PutList(ByVal Family() As clsFamily)
        m_Family = Family
    End Sub



    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.PersonFlag = Me.chkPicPerson.Checked
        Me.FamilyFlag = Me.chkPicFamily.Checked
        Me.RelationFlag = Me.chkPicRelation.Checked

        Select Case (Me.chkPrintFamily.Checked)
            Case False
                Me.PrintFamilyID = -1
            Case True
                ' If the box is checked but nothing is selected, SelectedIndex is -1, so the
                ' result is the same as leaving it unchecked.
                Me.PrintFamilyID = Me.cmbPrintFamily.SelectedIndex
        End Select

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel clears every flag so a caller that reads the fields finds nothing selected.
        Me.PersonFlag = False
        Me.FamilyFlag = False
        Me.RelationFlag = False
        Me.PrintFamilyID = -1
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PrePrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies the public fields into the checkboxes, so a caller can preset them before
        ' showing; they default to True.
        Me.chkPicPerson.Checked = Me.PersonFlag
        Me.chkPicFamily.Checked = Me.FamilyFlag
        Me.chkPicRelation.Checked = Me.RelationFlag
        Me.cmbPrintFamily.Enabled = Me.chkPrintFamily.Checked

        With (Me.cmbPrintFamily)
            If Not (Me.m_Family Is Nothing) Then
                Dim [oF] As clsFamily
                For Each [oF] In Me.m_Family
                    .Items.Add(CStr([oF].ID) & "：" & [oF].Name)
                Next
            End If
        End With
    End Sub

    Private Sub chkPrintFamily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintFamily.CheckedChanged
        Me.cmbPrintFamily.Enabled = Me.chkPrintFamily.Checked
    End Sub
End Class
