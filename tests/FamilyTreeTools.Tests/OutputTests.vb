Imports System.Drawing.Printing
Imports FamilyTreeTools

<Collection("App")>
Public Class OutputTests
    ''' <summary>
    ''' Presses OK in PrePrint with its default choices.
    ''' </summary>
    Private Shared Function PrePrintOK() As Action(Of Form)
        Return Sub(fm) CType(fm, PrePrint).OK_Button.PerformClick()
    End Function

    <Fact>
    Public Sub PageSetupAndPrintDrawTheTreeOnThePage()
        Dim f = BuildTree()
        Answer(Sub() f.mnuPrintSetup.PerformClick(),
               Sub(fm)
                   ' The radio button is found by its text with '&' accelerator marks removed,
                   ' since the page setup dialog is not one of the app's own forms.
                   FindAll(fm).OfType(Of RadioButton).First(Function(r) r.Text.Replace("&", "") = "Landscape").Checked = True
                   Press("OK")(fm)
               End Sub)
        Assert.True(f.PrintDocument.DefaultPageSettings.Landscape)
        'the page that mnuPrint renders, caught before it reaches the printer
        Dim controller As New PreviewPrintController
        ' A PreviewPrintController keeps the rendered pages as images instead of sending them to a
        ' printer.
        f.PrintDocument.PrintController = controller
        Answer(Sub() f.mnuPrint.PerformClick(), PrePrintOK())
        ' The standard controller is put back so later prints from this window are not captured by
        ' this one.
        f.PrintDocument.PrintController = New StandardPrintController
        Dim page = controller.GetPreviewPageInfo().Single().Image
        ' The page is drawn at a quarter of its size onto white, so any transparent area counts as
        ' light. Every second pixel is then sampled, and more than 50 dark points show that the
        ' tree was drawn.
        Using bmp As New Bitmap(page.Width \ 4, page.Height \ 4)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawImage(page, 0, 0, bmp.Width, bmp.Height)
            End Using
            Dim dark = 0
            For x = 0 To bmp.Width - 1 Step 2
                For y = 0 To bmp.Height - 1 Step 2
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
                Next
            Next
            Assert.True(dark > 50, dark & " dark points")
        End Using
    End Sub

    <Fact>
    Public Sub CsvExportHoldsEveryPerson()
        Dim f = BuildTree()
        Dim csv = Path.Combine(TempDir(), "persons.csv")
        Answer(Sub() f.mnuExportCSV.PerformClick(), FileName(csv), Press("OK"), Expect("エクスポートされました", "OK"))
        ' Blank lines are dropped; a header plus four persons gives five.
        Dim lines = File.ReadAllLines(csv).Where(Function(l) l <> "").ToArray()
        Assert.Equal(5, lines.Length)
        ' Quotes are removed so the header matches whether or not the fields are quoted.
        Assert.StartsWith("ID,姓,名", lines(0).Replace("""", ""))
        Assert.Contains("太郎", lines(1))
        Assert.Contains("次郎", lines(4))
    End Sub

    <Fact>
    Public Sub DistributionPackageCopiesTheTreeAndItsPhotos()
        Dim f = BuildTree()
        Dim d = TempDir()
        'person 1 has a picture of the same name as person 0's, in another folder
        Dim other = Path.Combine(TempDir(), "face.png")
        Using b As New Bitmap(20, 10)
            b.Save(other)
        End Using
        Drag(Field(Of ctrlPerson())(f, "objPerson")(1).lblName, 0, 0)
        ' Card 1 is selected, so the file dialog sets person 1's photo to this file.
        Answer(Sub() f.btnOpenFileDialog.PerformClick(), FileName(other))
        GivePhoto(f, Path.Combine(d, "face.png"))
        Dim kkz = Path.Combine(d, "dist.kkz")
        Answer(Sub() f.mnuAddSaveFamilyTree.PerformClick(), FileName(kkz), Press("OK"))
        Dim before = Field(Of clsPerson())(f, "xPerson")(0).PhotoPath
        Answer(Sub() f.mnuExportDistribution.PerformClick(), Press("OK"), Expect("配布パッケージが出力されました", "OK"))
        ' The package is the only subfolder of d, so nothing else may create folders there.
        Dim package = Directory.GetDirectories(d).Single()
        Assert.True(File.Exists(Path.Combine(package, "photo", "face.png")))
        ' The second face.png is stored with a "2_" prefix so it does not overwrite the first, and
        ' its size shows it is person 1's picture.
        Assert.Equal(New Bitmap(other).Size, New Bitmap(Path.Combine(package, "photo", "2_face.png")).Size)
        Assert.True(File.Exists(Path.Combine(package, "dist.kkz")))
        ' Making the package must not change the paths of the open tree.
        Assert.Equal(before, Field(Of clsPerson())(f, "xPerson")(0).PhotoPath)
        'the panel and the cards work on the restored person: an edit and a save keep its path, a second package succeeds
        Assert.Equal(before, f.txtPicPath.Text)
        f.txtMemo.Text = "配布後"
        f.toolSaveFamilyTree.PerformClick()
        ' The saved file keeps the original path, not a path into the package.
        Assert.Contains("<PhotoPath>" & before & "<", File.ReadAllText(kkz))
        ' A second package after the edit and save succeeds too.
        Answer(Sub() f.mnuExportDistribution.PerformClick(), Press("OK"), Expect("配布パッケージが出力されました", "OK"))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndAppliedAndCancelKeepsThem()
        Dim f = BuildTree()
        Dim card = Field(Of ctrlPerson())(f, "objPerson")(2)
        ' shadow samples a point 2 pixels right of card 2 and 20 above its bottom; a darkish pixel
        ' there means the float shadow is drawn.
        Dim shadow = Function()
                         Dim bmp As New Bitmap(f.picMain.Width, f.picMain.Height)
                         f.picMain.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                         Return bmp.GetPixel(card.Right - f.picMain.Left + 2, card.Bottom - f.picMain.Top - 20).GetBrightness() < 0.6
                     End Function
        Assert.True(shadow())
        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   CType(fm, SettingForm).chkBase_AutoSpouse.Checked = True
                   CType(fm, SettingForm).chkBase_DrawFloat.Checked = False
                   CType(fm, SettingForm).OK_Button.PerformClick()
               End Sub)
        ' OK writes the settings as XML elements to FamilyTreeSetting.xml in the startup folder.
        Dim xml = File.ReadAllText(Path.Combine(Application.StartupPath, "FamilyTreeSetting.xml"))
        Assert.Contains("<Base_AutoSpouse>true</Base_AutoSpouse>", xml)
        Assert.Contains("<Base_DrawFloat>false</Base_DrawFloat>", xml)
        ' Turning off Base_DrawFloat removes the shadow at once.
        Assert.False(shadow())

        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   CType(fm, SettingForm).chkBase_DrawFloat.Checked = True
                   CType(fm, SettingForm).Cancel_Button.PerformClick()
               End Sub)
        ' Cancel discards the ticked checkbox, so DrawFloat stays False.
        Assert.False(Field(Of clsSetting)(f, "xSetting").Base_DrawFloat)
        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   CType(fm, SettingForm).chkBase_AutoSpouse.Checked = False
                   CType(fm, SettingForm).chkBase_DrawFloat.Checked = True
                   ' AutoSpouse and DrawFloat are set back, which leaves later tests with the
                   ' usual drawing.
                   CType(fm, SettingForm).OK_Button.PerformClick()
               End Sub)

        'on the person tab a no-border choice stays when a pen is changed after it
        Answer(Sub() f.mnuSetting.PerformClick(),
               Sub(fm)
                   Dim s = CType(fm, SettingForm)
                   ' The person tab is selected first so its controls act as they do when the user
                   ' is on that tab.
                   s.tabMain.SelectedTab = s.TabPerson
                   s.chkPerson_PersonNonWaku.Checked = True
                   s.nudPerson_SpousePenBold.Value += 1
                   Assert.True(s.MySetting.Person_PersonNonWakuExp)
                   ' After the pen change, the no-border choice is still set and the frame is the
                   ' default frame file.
                   Assert.Equal(s.MySetting.DefalutFrameFileName, s.MySetting.Parson_Frame)
                   s.Cancel_Button.PerformClick()
               End Sub)
        'a settings file that does not read gives the defaults, and is written again
        File.WriteAllText(Path.Combine(Application.StartupPath, "FamilyTreeSetting.xml"), "<clsSetting><壊れた")
        Answer(Sub() f.mnuSetting.PerformClick(), Sub(fm) CType(fm, SettingForm).Cancel_Button.PerformClick())
        ' Opening the settings replaces that file with defaults, in which DrawFloat is true.
        Assert.Contains("<Base_DrawFloat>true</Base_DrawFloat>", File.ReadAllText(Path.Combine(Application.StartupPath, "FamilyTreeSetting.xml")))
    End Sub

    <Fact>
    Public Sub VersionDialogShowsTheVersion()
        Dim f = Main
        Answer(Sub() f.mnuVersion.PerformClick(),
               Sub(fm)
                   ' The dialog shows CONST_VERSION exactly.
                   Assert.Equal(CONST_VERSION, CType(fm, Version).lblVersion.Text)
                   CType(fm, Version).btnClose.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialEnablesLicensedJobsAndAWrongKeyIsRefusedAndLocksThem()
        'a window of its own, so that the locked state stays with it
        Dim f = NewWindow()
        f.Show()
        ' DoEvents lets the Load work of the shown window run before the menus are checked.
        Application.DoEvents()
        'a first launch runs the trial: the licensed jobs are there
        Assert.True(f.mnuPrint.Enabled AndAlso f.mnuExport.Enabled AndAlso f.mnuChronologicalTable.Enabled)
        Answer(Sub() f.mnuLicense.PerformClick(),
               Sub(fm)
                   Dim l = CType(fm, FamilyTreeTools.License)
                   ' A wrong key: the label still asks for a licence, and OK must refuse it.
                   l.txtLicense.Text = "not-a-licence"
                   Assert.Equal("ライセンスを入力してください。", l.lblExp.Text)
                   l.OK_Button.PerformClick()
               End Sub)
        ' Refusing the key disables every licensed job, on the menus and on the toolbar.
        Assert.False(f.mnuPrint.Enabled OrElse f.mnuExport.Enabled OrElse f.mnuInport.Enabled OrElse
                     f.mnuChronologicalTable.Enabled OrElse f.mnuPersonHTML.Enabled OrElse f.toolPrint.Enabled)
        ' The window is hidden, not closed.
        f.Hide()
    End Sub
    <Fact>
    Public Sub PublishWritesTheUpdateFilesWithHiddenFieldsBlankedAndItsPicture()
        Dim f = BuildTree()
        Drag(Field(Of ctrlPerson())(f, "objPerson")(0).lblName, 0, 0)
        f.txtAddress.Text = "東京都千代田区"
        Dim update = Path.Combine(Application.StartupPath, "_update")
        Answer(Sub() f.mnuPublicUpdate.PerformClick(),
               Sub(fm)
                   ' Unchecking the address field blanks addresses in the published file.
                   CType(fm, PublicMakeFile).chkFile2_Address.Checked = False
                   CType(fm, PublicMakeFile).btnOK.PerformClick()
               End Sub,
               Sub(fm)
                   'the files stand while the update window is open
                   Assert.EndsWith("_update", CType(fm, PublicUpdate).txtFilePath.Text)
                   ' The files are read while the update window is still open.
                   Dim kkz = File.ReadAllText(Path.Combine(update, "UpdateFamilyTree.kkz"))
                   Assert.Contains("太郎", kkz)
                   ' The address typed above is missing, so the unchecked field was blanked.
                   Assert.DoesNotContain("千代田", kkz)
                   Assert.True(File.Exists(Path.Combine(update, "UpdateFamilyTree.kkzf")))
                   Assert.True(File.Exists(Path.Combine(update, "UpdateFamilyTree.kkzr")))
                   ' This opens the picture viewer, which the third handler receives.
                   CType(fm, PublicUpdate).btnPublicImage.PerformClick()
                   fm.Close()
               End Sub,
               Sub(fm)
                   'the update picture, shown by its viewer
                   Assert.True(CType(fm, PublicImage).picImage.Image.Width > 300)
                   fm.Close()
               End Sub)
        ' The _update folder is removed once the windows are closed.
        Assert.False(Directory.Exists(update))
    End Sub
End Class
