Imports FamilyTreeTools

<Collection("App")>
Public Class FileTests
    <Fact>
    Public Sub SaveAsThenOpenGivesTheSameTree()
        Dim f = BuildTree()
        Dim d = TempDir()
        Dim kkz = Path.Combine(d, "tree.kkz")
        Answer(Sub() f.mnuAddSaveFamilyTree.PerformClick(), FileName(kkz), Expect("does not exist", "OK"))
        Assert.True(File.Exists(kkz))
        Assert.True(File.Exists(kkz & "f"))
        Assert.True(File.Exists(kkz & "r"))
        Dim before = Field(Of clsPerson())(f, "xPerson").Select(Function(p) p.FirstName & p.X & "," & p.Y & ":" & p.SpouseID & p.DadID & p.MamID).ToList()

        NewTree()
        Assert.Null(Field(Of clsPerson())(f, "xPerson"))
        Answer(Sub() f.mnuOpenFamilyTree.PerformClick(), FileName(kkz))
        Dim after = Field(Of clsPerson())(f, "xPerson").Select(Function(p) p.FirstName & p.X & "," & p.Y & ":" & p.SpouseID & p.DadID & p.MamID).ToList()
        Assert.Equal(before, after)
        Assert.Equal("0,1,2,3", Field(Of clsFamily())(f, "xFamily")(0).FamilyIDs)
        Assert.Equal("0", Field(Of clsRelation())(f, "xRelation")(0).ArrowIDs1)
        Assert.Equal("tree.kkz", f.tabMain.TabPages(0).Text)
    End Sub
End Class
