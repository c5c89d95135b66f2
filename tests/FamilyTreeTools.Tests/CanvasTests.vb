Imports FamilyTreeTools

<Collection("App")>
Public Class CanvasTests
    Private Shared Function Space(value As Integer) As Action(Of Form)
        Return Sub(fm)
                   CType(fm, AddSpacePoint).nudAddSpace.Value = value
                   CType(fm, AddSpacePoint).OK_Button.PerformClick()
               End Sub
    End Function

    Private Shared Sub Key(c As Control, k As Keys)
        c.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    <Fact>
    Public Sub CanvasSelectsMovesCopiesSpacesAndZooms()
        Dim f = BuildTree()
        Dim cards = Field(Of ctrlPerson())(f, "objPerson")
        Dim persons = Field(Of clsPerson())(f, "xPerson")

        'select all, then a drag of one card moves every card
        f.cmnuSelectAll.PerformClick()
        Assert.True(cards.All(Function(c) c.MultiSelected))
        Dim x3 = persons(3).X
        Drag(cards(0).picMove, 20, 0)
        Assert.Equal({60, x3 + 20}, {persons(0).X, persons(3).X})
        f.cmnuSelectClearAll.PerformClick()
        Assert.False(cards.Any(Function(c) c.MultiSelected))

        'with the grid shown, a drag snaps to it
        f.mnuDispGrid.PerformClick()
        Assert.True(f.mnuDispGrid.Checked)
        Drag(cards(2).picMove, 13, 7)
        Assert.Equal(0, persons(2).X Mod 10)
        f.mnuDispGrid.PerformClick()

        'arrow keys move the selection, the Delete key on a card deletes it
        Drag(cards(3).lblName, 0, 0)
        Dim x = persons(3).X
        Key(f.tabMain, Keys.Right)
        Assert.Equal(x + 1, persons(3).X)
        Answer(Sub() Key(cards(3), Keys.Delete), Expect("削除しますか", "No"))

        'copy object: a new person like the selected one
        Drag(cards(1).lblName, 0, 0)
        f.mnuCopy.PerformClick()
        persons = Field(Of clsPerson())(f, "xPerson")
        Assert.Equal(5, persons.Length)
        Assert.Equal("花子", persons(4).FirstName)

        'space above moves everything down; space on the right widens the drawing frame
        Dim y0 = persons(0).Y
        Answer(Sub() f.mnuAddSpaceUp.PerformClick(), Space(50))
        Assert.Equal(y0 + 50, persons(0).Y)
        Dim frameX = Field(Of Integer)(f, "nFrameX")
        Answer(Sub() f.mnuAddSpaceRight.PerformClick(), Space(100))
        Assert.Equal(frameX + 100, Field(Of Integer)(f, "nFrameX"))
        f.mnuAdjustmentSpace.PerformClick()
        Assert.True(Field(Of Integer)(f, "nFrameX") < frameX + 100)

        'zoom: cards at half size, positions kept at 100 %
        Dim width = cards(0).Width
        f.toolDrawPer.SelectedItem = "50%"
        Assert.Equal(width \ 2, Field(Of ctrlPerson())(f, "objPerson")(0).Width, 1)
        f.toolDrawPer.SelectedItem = "100%"
        Assert.Equal(width, Field(Of ctrlPerson())(f, "objPerson")(0).Width)
    End Sub

    <Fact>
    Public Sub CanvasMenuOpensOnAnEmptyTreeAndMakesAPerson()
        Dim f = NewTree()
        f.cmnuMain.Show(f.picMain, New Point(50, 50))
        Application.DoEvents()
        Assert.True(f.cmnuMain.Visible)
        f.cmnuNewPerson.PerformClick()
        f.cmnuMain.Close()
        Assert.Single(Field(Of clsPerson())(f, "xPerson"))
    End Sub
End Class
