Partial Class FamilyTree
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmnuDelPerson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuDelFamily As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuDelRelation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents webPR As System.Windows.Forms.WebBrowser
    Friend WithEvents mnuHelpOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolDispInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuDispInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportFamilyTree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInportExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExportCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtDeathDay As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtBirthDay As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mnuLicense As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnArrowIDs2 As System.Windows.Forms.Button
    Friend WithEvents txtArrowIDs2 As System.Windows.Forms.TextBox
    Friend WithEvents btnArrowIDs1 As System.Windows.Forms.Button
    Friend WithEvents txtArrowIDs1 As System.Windows.Forms.TextBox
    Friend WithEvents lblArrowIDs2 As System.Windows.Forms.Label
    Friend WithEvents lblArrowIDs1 As System.Windows.Forms.Label
    Friend WithEvents picFamilyPic As System.Windows.Forms.PictureBox
    Friend WithEvents btnFamilyPic As System.Windows.Forms.Button
    Friend WithEvents txtFamilyPic As System.Windows.Forms.TextBox
    Friend WithEvents lblFamilyPic As System.Windows.Forms.Label
    Friend WithEvents picRelationPic As System.Windows.Forms.PictureBox
    Friend WithEvents btnRelationPic As System.Windows.Forms.Button
    Friend WithEvents txtRelationPic As System.Windows.Forms.TextBox
    Friend WithEvents lblRelationPic As System.Windows.Forms.Label
    Friend WithEvents chkRelationVertical As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonHideAge As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonHideNickName As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonVertical As System.Windows.Forms.CheckBox
    Friend WithEvents nudLinePercentSpouse As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLinePercentDadMam As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLinePercentRelation As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLinePercentRelation As System.Windows.Forms.Label
    Friend WithEvents lblLinePercentDadMam As System.Windows.Forms.Label
    Friend WithEvents lblLinePercentSpouse As System.Windows.Forms.Label
    Friend WithEvents btnDeathDayWareki As System.Windows.Forms.Button
    Friend WithEvents btnBirthDayWareki As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator

End Class
