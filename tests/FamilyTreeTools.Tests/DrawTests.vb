Imports FamilyTreeTools

<Collection("App")>
Public Class DrawTests
    Private Shared Function Dark(c As Color) As Boolean
        Return c.GetBrightness() < 0.8
    End Function

    ''' <summary>The centre of a card or label in picMain's coordinates, as the lines use it.</summary>
    Private Shared Function Centre(f As FamilyTree, c As Control) As Point
        Dim h = If(TypeOf c Is ctrlPerson, CInt(CType(c, ctrlPerson).MainHeight), c.Height)
        Return New Point(c.Left - f.picMain.Left + c.Width \ 2, c.Top - f.picMain.Top + h \ 2)
    End Function

    <Fact>
    Public Sub CanvasDrawsSpouseElbowAndArrowLines()
        Dim f = BuildTree()
        Dim cards = Field(Of ctrlPerson())(f, "objPerson")
        Dim bmp As New Bitmap(f.picMain.Width, f.picMain.Height)
        f.picMain.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))

        'spouse line between the couple's cards
        Dim dad = Centre(f, cards(0)), mam = Centre(f, cards(1))
        Assert.True(Dark(bmp.GetPixel((cards(0).Right + cards(1).Left) \ 2 - f.picMain.Left, dad.Y)))
        'elbow from a child to the parents' middle, bent at half the way (LinePercent 50)
        Dim child = Centre(f, cards(2))
        Dim mid As New Point((dad.X + mam.X) \ 2, (dad.Y + mam.Y) \ 2)
        Dim bendY = child.Y + (mid.Y - child.Y) \ 2
        Dim x = (child.X + mid.X) \ 2
        Assert.True(Dark(bmp.GetPixel(x, bendY)) OrElse Dark(bmp.GetPixel(x, bendY + 1)))
        Assert.False(Dark(bmp.GetPixel(x, bendY - 8)))
        'arrowhead in the middle of the relation line, pointing at person 0
        Dim rel = Centre(f, Field(Of Label())(f, "objRelation")(0))
        Dim len = Math.Sqrt((dad.X - rel.X) ^ 2 + (dad.Y - rel.Y) ^ 2)
        Dim ux = (dad.X - rel.X) / len, uy = (dad.Y - rel.Y) / len
        Dim mx = (rel.X + dad.X) / 2, my = (rel.Y + dad.Y) / 2
        Assert.True(Dark(bmp.GetPixel(CInt(mx - ux * 2 - uy * 2), CInt(my - uy * 2 + ux * 2))))
        Assert.True(Dark(bmp.GetPixel(CInt(mx - ux * 2 + uy * 2), CInt(my - uy * 2 - ux * 2))))
    End Sub
    ''' <summary>mnuExportFamilyTree through PrePrint (one family when familyIndex >= 0) and the file dialog.</summary>
    Private Shared Function Export(f As FamilyTree, file As String, Optional familyIndex As Integer = -1) As Bitmap
        Answer(Sub() f.mnuExportFamilyTree.PerformClick(),
               Sub(fm)
                   Dim pp = CType(fm, PrePrint)
                   If familyIndex >= 0 Then
                       pp.chkPrintFamily.Checked = True
                       pp.cmbPrintFamily.SelectedIndex = familyIndex
                   End If
                   pp.OK_Button.PerformClick()
               End Sub,
               FileName(file), Press("OK"), Expect("エクスポートされました", "OK"))
        Return New Bitmap(New MemoryStream(IO.File.ReadAllBytes(file)))
    End Function

    <Fact>
    Public Sub ExportedPictureHoldsCardsLinesAndOneFamilyLeavesOthersOut()
        Dim f = BuildTree()
        AddPerson(f, "三郎", 600, 300)
        Dim cards = Field(Of ctrlPerson())(f, "objPerson")
        Dim d = TempDir()

        Dim all = Export(f, Path.Combine(d, "all.png"))
        'the card of person 4 (its frame line) and the spouse line, at the cards' places
        Assert.True(Dark(all.GetPixel(cards(4).Left + cards(4).lblName.Left, cards(4).Top + 20)))
        Assert.True(Dark(all.GetPixel((cards(0).Right + cards(1).Left) \ 2, cards(0).Top + CInt(cards(0).MainHeight) \ 2)))

        Dim one = Export(f, Path.Combine(d, "one.jpg"), 0)
        Assert.True(one.Width < all.Width)
        Dim start = cards.Take(4).Min(Function(c) c.MyPerson.X) - 5, start2 = cards.Take(4).Min(Function(c) c.MyPerson.Y) - 15
        Assert.True(Dark(one.GetPixel(cards(0).Left + cards(0).lblName.Left - start, cards(0).Top + 20 - start2)))
    End Sub
End Class
