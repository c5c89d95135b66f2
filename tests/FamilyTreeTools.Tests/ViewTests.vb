Imports FamilyTreeTools

<Collection("App")>
Public Class ViewTests
    ''' <summary>
    ''' Returns a handler that selects row index in a ListDialog and confirms it. The ID jump
    ''' buttons use it.
    ''' </summary>
    Private Shared Function ListPick(index As Integer) As Action(Of Form)
        Return Sub(fm)
                   CType(fm, ListDialog).lstObject.SelectedIndex = index
                   CType(fm, ListDialog).OK_Button.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ShowAndHideObjectsGridAndInfoPanel()
        Dim f = BuildTree()
        ' Each display menu item toggles: the first click hides its objects and the second shows
        ' them again.
        f.mnuDispPersonObject.PerformClick()
        Assert.False(Field(Of ctrlPerson())(f, "objPerson").Any(Function(c) c.Visible))
        f.mnuDispPersonObject.PerformClick()
        Assert.True(Field(Of ctrlPerson())(f, "objPerson").All(Function(c) c.Visible))
        f.mnuDispFamilyObject.PerformClick()
        Assert.False(Field(Of Label())(f, "objFamily")(0).Visible)
        f.mnuDispFamilyObject.PerformClick()
        f.mnuDispRelationObject.PerformClick()
        Assert.False(Field(Of Label())(f, "objRelation")(0).Visible)
        f.mnuDispRelationObject.PerformClick()
        Assert.True(Field(Of Label())(f, "objRelation")(0).Visible)
        'the grid: a line every 100 px (150 px at 150 %), none when it is off
        Dim gridLine = Function(x As Integer)
                           Using bmp = Canvas(f)
                               Return bmp.GetPixel(x, 250).ToArgb() <> bmp.GetPixel(x + 20, 250).ToArgb()
                           End Using
                       End Function
        Assert.False(gridLine(200))
        f.mnuDispGrid.PerformClick()
        Assert.True(f.mnuDispGrid.Checked)
        Assert.True(gridLine(200))
        f.toolDrawPer.SelectedItem = "150%"
        ' At 150 % the spacing is 150 px, so x = 300 (2 × 150) falls on a line while 200 no longer
        ' does.
        Assert.True(gridLine(300) And Not gridLine(200))
        f.toolDrawPer.SelectedItem = "100%"
        f.mnuDispGrid.PerformClick()
        Assert.False(gridLine(200))
        ' The toolbar button and the menu item toggle the same info panel. The first changes
        ' tabMain's width and the second restores it.
        Dim width = f.tabMain.Width
        f.toolDispInfo.PerformClick()
        Assert.NotEqual(width, f.tabMain.Width)
        f.mnuDispInfo.PerformClick()
        Assert.Equal(width, f.tabMain.Width)
    End Sub

    ''' <summary>
    ''' Renders picMain at its own size into a new bitmap, which the caller must dispose.
    ''' </summary>
    Private Shared Function Canvas(f As FamilyTree) As Bitmap
        Dim bmp As New Bitmap(f.picMain.Width, f.picMain.Height)
        f.picMain.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
        Return bmp
    End Function

    <Fact>
    Public Sub BackgroundIsDrawnKeptInTheFileAndCleared()
        Dim f = BuildTree()
        Dim d = TempDir()
        Dim png = RedPicture(Path.Combine(d, "back.png"))
        Answer(Sub() f.mnuAddBackGround.PerformClick(), FileName(png))
        ' The background picture is red, so the sampled pixel turns red where no card covers it.
        Assert.Equal(Color.Red.ToArgb(), Canvas(f).GetPixel(30, 250).ToArgb())

        Dim kkz = Path.Combine(d, "back.kkz")
        ' Press("OK") answers the message that follows the save.
        Answer(Sub() f.mnuAddSaveFamilyTree.PerformClick(), FileName(kkz), Press("OK"))
        ' Resets the tree between save and open, so the red pixel checked next must come back from
        ' the .kkz file.
        NewTree()
        Answer(Sub() f.mnuOpenFamilyTree.PerformClick(), FileName(kkz))
        Assert.Equal(Color.Red.ToArgb(), Canvas(f).GetPixel(30, 250).ToArgb())
        f.mnuClearBackGround.PerformClick()
        Assert.NotEqual(Color.Red.ToArgb(), Canvas(f).GetPixel(30, 250).ToArgb())
    End Sub

    <Fact>
    Public Sub JumpToAnIdSelectsTheObject()
        Dim f = BuildTree()
        ' Pages 0, 1 and 2 of tabEdit hold the person, family and relation ID buttons
        ' respectively.
        f.tabEdit.SelectedIndex = 0
        ' Row 2 is person ID 2, 一郎, so he becomes the current person.
        Answer(Sub() f.btnID.PerformClick(), ListPick(2))
        Assert.Equal(2, Field(Of clsPerson)(f, "xNowPerson").ID)
        Assert.Equal("一郎", f.txtFirstName.Text)
        f.tabEdit.SelectedIndex = 1
        Answer(Sub() f.btnFamilyID.PerformClick(), ListPick(0))
        Assert.Equal("山田家", f.txtFamilyName.Text)
        f.tabEdit.SelectedIndex = 2
        Answer(Sub() f.btnRelationID.PerformClick(), ListPick(0))
        Assert.Equal("本家", f.txtRelationName.Text)
    End Sub

    <Fact>
    Public Sub TidyPersonIdsRenumbersAndLinksFollow()
        Dim f = BuildTree()
        ' Moving row 0 down swaps persons 0 and 1. Every link follows: spouse 0→1, the child's dad
        ' and mam become 1 and 0, the family becomes "1,0,2,3" in unchanged order, and the
        ' relation arrow 0 becomes 1.
        Answer(Sub() f.mnuEditPersonID.PerformClick(),
               Sub(fm)
                   Dim d = CType(fm, ListEditDialog)
                   d.lstObject.SelectedIndex = 0
                   d.btnDown.PerformClick()
                   d.OK_Button.PerformClick()
               End Sub)
        Dim persons = Field(Of clsPerson())(f, "xPerson")
        Assert.Equal({"花子", "太郎"}, {persons(0).FirstName, persons(1).FirstName})
        Assert.Equal(1, persons(0).SpouseID)
        Assert.Equal({1, 0}, {persons(2).DadID, persons(2).MamID})
        Assert.Equal("1,0,2,3", Field(Of clsFamily())(f, "xFamily")(0).FamilyIDs)
        Assert.Equal("1", Field(Of clsRelation())(f, "xRelation")(0).ArrowIDs1)
    End Sub
    <Fact>
    Public Sub AutoBackupWritesIntoBakAndTheNextStartMovesALeftoverAside()
        Dim f = BuildTree()
        Dim bak = Path.Combine(Application.StartupPath, "__bak")
        ' ___errbak is removed first so Single() at the end finds only the folder this run
        ' creates.
        Dim errbak = Path.Combine(Application.StartupPath, "___errbak")
        If Directory.Exists(errbak) Then Directory.Delete(errbak, True)
        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   CType(fm, SettingForm).nudBase_AutoSaveInterval.Value = 1
                   CType(fm, SettingForm).OK_Button.PerformClick()
               End Sub)
        ' Waits up to 5 seconds, pumping messages every 50 ms, for the $$-prefixed backup of the
        ' unsaved tree written at interval 1.
        Dim until = Now.AddSeconds(5)
        Do Until File.Exists(Path.Combine(bak, "$$新規家系図.kkz")) OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.Contains("一郎", File.ReadAllText(Path.Combine(bak, "$$新規家系図.kkz")))

        'a leftover __bak (the last run did not close) goes to ___errbak at the next start
        Dim nextStart As New FamilyTree
        nextStart.Show()
        Application.DoEvents()
        Assert.False(Directory.Exists(bak))
        Assert.True(File.Exists(Path.Combine(Directory.GetDirectories(errbak).Single(), "$$新規家系図.kkz")))
        nextStart.Dispose()
        ' Sets the interval back to 0 so the setting changed above does not carry into later
        ' tests.
        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   CType(fm, SettingForm).nudBase_AutoSaveInterval.Value = 0
                   CType(fm, SettingForm).OK_Button.PerformClick()
               End Sub)
    End Sub
End Class
