Imports FamilyTreeTools

<Collection("App")>
Public Class FileTests
    <Fact>
    Public Sub SaveAsThenOpenGivesTheSameTree()
        Dim f = BuildTree()
        Dim d = TempDir()
        ' The photo lies in a "pics" folder beside the "tree" folder, so the saved path must climb
        ' one level.
        GivePhoto(f, Path.Combine(d, "pics", "face.png"))
        Dim kkz = Path.Combine(d, "tree", "tree.kkz")
        Directory.CreateDirectory(Path.GetDirectoryName(kkz))
        ' The save dialog's box mentioning "does not exist" is answered OK.
        Answer(Sub() f.mnuAddSaveFamilyTree.PerformClick(), FileName(kkz), Expect("does not exist", "OK"))
        'the photo path is now relative to the new file, and an edited card still finds the photo
        Assert.Equal("..\pics\face.png", Field(Of clsPerson())(f, "xPerson")(0).PhotoPath)
        f.cmbDispSize.SelectedIndex = 1
        ' Switching the display size away and back rebuilds the card, which must resolve the
        ' relative path against the file's folder; the red pixel shows that the photo loaded.
        f.cmbDispSize.SelectedIndex = 0
        Assert.Equal(Color.Red.ToArgb(), CType(Field(Of ctrlPerson())(f, "objPerson")(0).picFace.Image, Bitmap).GetPixel(5, 5).ToArgb())
        Assert.True(File.Exists(kkz))
        ' The save writes two companion files beside the .kkz, named with the suffix f and the
        ' suffix r.
        Assert.True(File.Exists(kkz & "f"))
        Assert.True(File.Exists(kkz & "r"))
        ' Each person's name, position and spouse and parent IDs form a fingerprint that must be
        ' the same after the reopen.
        Dim before = Field(Of clsPerson())(f, "xPerson").Select(Function(p) p.FirstName & p.X & "," & p.Y & ":" & p.SpouseID & p.DadID & p.MamID).ToList()

        NewTree()
        ' NewTree leaves xPerson as Nothing, not as an empty array.
        Assert.Null(Field(Of clsPerson())(f, "xPerson"))
        Answer(Sub() f.mnuOpenFamilyTree.PerformClick(), FileName(kkz))
        Dim after = Field(Of clsPerson())(f, "xPerson").Select(Function(p) p.FirstName & p.X & "," & p.Y & ":" & p.SpouseID & p.DadID & p.MamID).ToList()
        Assert.Equal(before, after)
        Assert.Equal("0,1,2,3", Field(Of clsFamily())(f, "xFamily")(0).FamilyIDs)
        Assert.Equal("山田家", Field(Of Label())(f, "objFamily")(0).Text)
        Assert.Equal("本家", Field(Of Label())(f, "objRelation")(0).Text)
        For Each l In {Field(Of Label())(f, "objFamily")(0), Field(Of Label())(f, "objRelation")(0)}
            Using bmp As New Bitmap(l.Width, l.Height)
                l.DrawToBitmap(bmp, New Rectangle(0, 0, l.Width, l.Height))
                ' A dark pixel inside a two-pixel margin shows that the label painted its text
                ' after the load, not just its border.
                Assert.True(Enumerable.Range(2, l.Width - 4).Any(Function(x) Enumerable.Range(2, l.Height - 4).Any(Function(y) bmp.GetPixel(x, y).GetBrightness() < 0.2)), l.Text & " is drawn")
            End Using
        Next
        Assert.Equal("0", Field(Of clsRelation())(f, "xRelation")(0).ArrowIDs1)
        ' The tab takes the name of the opened file.
        Assert.Equal("tree.kkz", f.tabMain.TabPages(0).Text)

        'a card whose photo file is gone shows no photo after an edit
        File.Delete(Path.Combine(d, "pics", "face.png"))
        Drag(Field(Of ctrlPerson())(f, "objPerson")(0).lblName, 0, 0)
        f.txtFirstName.Text = "写真なし"
        ' The edit rebuilds the card, and with the file gone the picture box stays empty instead
        ' of failing.
        Assert.Null(Field(Of ctrlPerson())(f, "objPerson")(0).picFace.Image)
    End Sub
    <Fact>
    Public Sub NewTreeAsksToSaveChangesAndSaveOverwritesTheOpenFile()
        Dim f = BuildTree()
        ' Cancel leaves the changed tree as it is.
        Answer(Sub() f.toolNewFamilyTree.PerformClick(), Expect("家系図が変更されています", "Cancel"))
        Assert.Equal(4, Field(Of clsPerson())(f, "xPerson").Length)

        Dim kkz = Path.Combine(TempDir(), "save.kkz")
        ' Yes goes through the save dialog first; only then is the tree cleared.
        Answer(Sub() f.toolNewFamilyTree.PerformClick(), Expect("家系図が変更されています", "Yes"), FileName(kkz), Press("OK"))
        Assert.True(File.Exists(kkz))
        Assert.Null(Field(Of clsPerson())(f, "xPerson"))

        Answer(Sub() f.toolOpenFamilyTree.PerformClick(), FileName(kkz))
        Drag(Field(Of ctrlPerson())(f, "objPerson")(2).lblName, 0, 0)
        f.txtFirstName.Text = "改名"
        ' Save with no dialog to answer writes over the file that was opened.
        Answer(Sub() f.toolSaveFamilyTree.PerformClick())
        Assert.Contains("改名", File.ReadAllText(kkz))

        'the saved state holds its own family pen, so a change to the pen counts as a change
        Drag(Field(Of Label())(f, "objFamily")(0), 0, 0)
        ' Mod wraps to the first dash style when the last one is selected, so the style always
        ' changes.
        f.cmbFamilyPenDashStyle.SelectedIndex = (f.cmbFamilyPenDashStyle.SelectedIndex + 1) Mod f.cmbFamilyPenDashStyle.Items.Count
        ' The prompt still appears, so a pen change alone counts as unsaved.
        Answer(Sub() f.toolNewFamilyTree.PerformClick(), Expect("家系図が変更されています", "Cancel"))

        'a tree without families or relations saved over the file brings none of the old ones back
        NewTree()
        AddPerson(f, "一人", 40, 40)
        ' The overwrite box mentioning "already exists" is answered OK.
        Answer(Sub() f.toolSaveFamilyTree.PerformClick(), FileName(kkz), Expect("already exists", "OK"))
        NewTree()
        Answer(Sub() f.toolOpenFamilyTree.PerformClick(), FileName(kkz))
        ' After reopening, no families or relations exist, not even the ones the file held before.
        Assert.Null(Field(Of clsFamily())(f, "xFamily"))
        Assert.Null(Field(Of clsRelation())(f, "xRelation"))
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveChangesThenClosesAndCleansUp()
        Dim f = BuildTree()
        ' The __bak folder is made beforehand so the check below can show that exit deletes it.
        Dim backup = Path.Combine(Application.StartupPath, "__bak")
        Directory.CreateDirectory(backup)
        Answer(Sub() f.mnuExit.PerformClick(), Expect("家系図が変更されています", "Cancel"))
        ' Cancel on the prompt keeps the window open.
        Assert.False(f.IsDisposed)
        Answer(Sub() f.mnuExit.PerformClick(), Expect("家系図が変更されています", "No"))
        ' No discards the changes and closes the form, disposing it.
        Assert.True(f.IsDisposed)
        Assert.False(Directory.Exists(backup))
    End Sub
End Class
