''' <summary>
''' A dialog that records which person, family and relation fields the user ticked, as public
''' Boolean flags. Clicking OK copies every checkbox state into its matching flag, then closes with
''' an OK result. Cancel closes with a Cancel result and writes no flags. Flags therefore keep their
''' earlier values (False on a new instance) unless OK was pressed.
''' </summary>
Public Class PublicMakeFile

    ''' <summary>
    ''' Each Person_ flag mirrors the chkFile2_ checkbox of the same suffix.
    ''' </summary>
    Public Person_Name As Boolean
    Public Person_KanaName As Boolean
    Public Person_NickName As Boolean
    Public Person_PhotoPath As Boolean
    Public Person_BirthDay As Boolean
    Public Person_DeathDay As Boolean
    Public Person_Blood As Boolean
    Public Person_Sex As Boolean
    Public Person_Spouse As Boolean
    Public Person_Dad As Boolean
    Public Person_Mam As Boolean
    Public Person_ZipCode As Boolean
    Public Person_Address As Boolean
    Public Person_TelNumber As Boolean
    Public Person_CellphoneNumber As Boolean
    Public Person_Memo As Boolean
    Public Person_Event As Boolean

    ''' <summary>
    ''' Family_ flags mirror the chkFile3_ checkboxes.
    ''' </summary>
    Public Family_Name As Boolean
    Public Family_Memo As Boolean
    Public Family_PicPath As Boolean

    ''' <summary>
    ''' Relation_ flags mirror the chkFile4_ checkboxes.
    ''' </summary>
    Public Relation_Name As Boolean
    Public Relation_Memo As Boolean
    Public Relation_PicPath As Boolean
    Public Relation_DBClick As Boolean

    ''' <summary>
    ''' All 24 flags are copied in one pass, so they show the form exactly as it stood when OK was
    ''' clicked.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Person_Name = chkFile2_Name.Checked
        Person_KanaName = chkFile2_KanaName.Checked
        Person_NickName = chkFile2_NickName.Checked
        Person_PhotoPath = chkFile2_PhotoPath.Checked
        Person_BirthDay = chkFile2_BirthDay.Checked
        Person_DeathDay = chkFile2_DeathDay.Checked
        Person_Blood = chkFile2_Blood.Checked
        Person_Sex = chkFile2_Sex.Checked
        Person_Spouse = chkFile2_Spouse.Checked
        Person_Dad = chkFile2_Dad.Checked
        Person_Mam = chkFile2_Mam.Checked
        Person_ZipCode = chkFile2_ZipCode.Checked
        Person_Address = chkFile2_Address.Checked
        Person_TelNumber = chkFile2_TelNumber.Checked
        Person_CellphoneNumber = chkFile2_CellphoneNumber.Checked
        Person_Memo = chkFile2_Memo.Checked
        Person_Event = chkFile2_Event.Checked

        Family_Name = chkFile3_Name.Checked
        Family_Memo = chkFile3_Memo.Checked
        Family_PicPath = chkFile3_PicPath.Checked

        Relation_Name = chkFile4_Name.Checked
        Relation_Memo = chkFile4_Memo.Checked
        Relation_PicPath = chkFile4_PicPath.Checked
        Relation_DBClick = chkFile4_DBClick.Checked

        ' DialogResult is set before Close so that ShowDialog returns OK to the caller.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
