Imports FamilyTreeTools

<Collection("App")>
Public Class FamilyRelationTests
    ''' <summary>Picks the rows of these person IDs in ListDialog and presses OK.</summary>
    Private Shared Function ListPick(ParamArray ids() As Integer) As Action(Of Form)
        ' The rows are cleared first so only the given rows end up selected; each row index equals
        ' the person ID here.
        Return Sub(fm)
                   Dim d = CType(fm, ListDialog)
                   d.lstObject.ClearSelected()
                   For Each id In ids
                       d.lstObject.SetSelected(id, True)
                   Next
                   d.OK_Button.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub FamilyIsMadeEditedThroughItsPanelAndDeleted()
        Dim f = BuildTree()
        f.mnuNewFamily.PerformClick()
        ' The main menu and the canvas menu each add a family; with BuildTree's one family that
        ' makes three, and the panel then edits the newest, index 2.
        f.cmnuNewFamily.PerformClick()
        Assert.Equal(3, Field(Of clsFamily())(f, "xFamily").Length)
        f.txtFamilyName.Text = "分家"
        Answer(Sub() f.btnFamilySelect.PerformClick(), ListPick(2, 3))
        f.txtFamilyMemo.Text = "分家のメモ"
        ' The colour dialog is accepted with OK, so the family's back colour goes through the full
        ' path.
        Answer(Sub() f.btnFamilyBackColor.PerformClick(), Press("OK"))
        Dim fam = Field(Of clsFamily())(f, "xFamily")(2)
        ' FamilyIDs stores the picked person IDs as comma-joined text.
        Assert.Equal({"分家", "2,3", "分家のメモ"}, {fam.Name, fam.FamilyIDs, CStr(fam.Memo)})
        Assert.Equal("分家", Field(Of Label())(f, "objFamily")(2).Text)

        ' The delete asks for confirmation by name; Yes removes the edited family and leaves the
        ' two others.
        Answer(Sub() f.mnuDelFamily.PerformClick(), Expect("'分家'を削除しますか", "Yes"))
        Assert.Equal(2, Field(Of clsFamily())(f, "xFamily").Length)
    End Sub

    <Fact>
    Public Sub RelationIsMadeEditedThroughItsPanelAndDeleted()
        Dim f = BuildTree()
        f.mnuNewRelation.PerformClick()
        ' As with families, the two menus add two relations to BuildTree's one, and the panel
        ' edits index 2.
        f.cmnuNewRelation.PerformClick()
        Assert.Equal(3, Field(Of clsRelation())(f, "xRelation").Length)
        f.txtRelationName.Text = "養子"
        Answer(Sub() f.btnRilationSelect.PerformClick(), ListPick(1, 2))
        ' btnArrowIDs2 picks which members receive the arrow, and it is stored in ArrowIDs2.
        Answer(Sub() f.btnArrowIDs2.PerformClick(), ListPick(2))
        f.cmbRelationLineKind.SelectedIndex = 0
        f.nudRelationPenBold.Value = 3
        f.txtRelationMemo.Text = "関係のメモ"
        f.optRelationApp2.Checked = True
        f.txtRelationApp.Text = "http://localhost/tree"
        Dim rel = Field(Of clsRelation())(f, "xRelation")(2)
        Assert.Equal({"養子", "1,2", "2", "関係のメモ", "http://localhost/tree"}, {rel.Name, rel.RelationIDs, rel.ArrowIDs2, CStr(rel.Memo), rel.AppPath})
        ' LineKind follows the combo index, Pen.Bold the spinner, and AppOpt 2 the second option
        ' button.
        Assert.Equal({0, 3, 2}, {rel.LineKind, CInt(rel.Pen.Bold), rel.AppOpt})

        Answer(Sub() f.mnuDelRelation.PerformClick(), Expect("'養子'を削除しますか", "Yes"))
        Assert.Equal(2, Field(Of clsRelation())(f, "xRelation").Length)
    End Sub
End Class
