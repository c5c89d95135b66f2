Imports FamilyTreeTools

''' <summary>
''' The "App" collection makes xUnit run these tests one after another rather than in parallel with
''' the other classes of that collection, which matters because this class changes the shared
''' CONST_PERSONFORMAT_DIR.
''' </summary>
<Collection("App")>
Public Class BrowserTests
    <Fact>
    Public Sub PersonListHtmlHoldsTheChosenPersonsAndGoesToTheBrowser()
        ' BuildTree gives a four-person tree whose cards 0 to 3 are 山田 太郎, 花子, 一郎 and 次郎, as the
        ' name checks in these tests show.
        Dim f = BuildTree()
        ' Each tuple is (card index, event name, date): person 0 gets 結婚 on 2000/05/05 and person
        ' 1 gets 出産 on 2001/06/06, so the page has events to print.
        For Each ev In {(0, "結婚", #5/5/2000#), (1, "出産", #6/6/2001#)}
            ' A zero-distance drag on the name label selects that card, so btnEvent edits this
            ' person.
            Drag(Field(Of ctrlPerson())(f, "objPerson")(ev.Item1).lblName, 0, 0)
            Answer(Sub() f.btnEvent.PerformClick(),
                   Sub(fm)
                       ' AddEvent fills the dialog and presses Add but leaves it open, so OK is
                       ' still needed to keep the event.
                       EventTests.AddEvent(ev.Item2, ev.Item3)(fm)
                       CType(fm, EventEdit).OK_Button.PerformClick()
                   End Sub)
        Next
        Dim opened = Browser()
        Answer(Sub() f.mnuPersonHTML.PerformClick(),
               Sub(fm)
                   Dim d = CType(fm, PersonHTML)
                   Assert.Equal({"00_main.personformat", "99_chronological.personformat"}, d.cmbOutFormat.Items.Cast(Of String)())
                   Assert.StartsWith("説明：個人一覧", d.lblOutFormatExp.Text)
                   ' Unchecking row 3 leaves 次郎 out of the page, which the DoesNotContain check
                   ' below relies on.
                   d.clstPersonID.SetItemChecked(3, False)
                   d.OK_Button.PerformClick()
               End Sub)
        Assert.Equal({"outputPersonList.html"}, opened(1))
        ' HtmlDecode turns any character references back into text so the Japanese names and dates
        ' can be matched directly.
        Dim html = Net.WebUtility.HtmlDecode(File.ReadAllText("outputPersonList.html"))
        Assert.Contains("山田 太郎", html)
        Assert.Contains("2000/05/05", html)
        Assert.Contains("結婚", html)
        Assert.Contains("0歳", html)
        Assert.DoesNotContain("次郎", html)

        'with no template to choose OK still makes the page; a template's two event rows start over for each person
        Dim formats = TempDir()
        ' An empty temp folder leaves the dialog with no template; the 'フォーマットの取得に失敗' box is
        ' answered OK, and opened(2) shows the page is still sent to the browser.
        CONST_PERSONFORMAT_DIR = formats
        Try
            Answer(Sub() f.mnuPersonHTML.PerformClick(), Sub(fm) CType(fm, PersonHTML).OK_Button.PerformClick(), Expect("フォーマットの取得に失敗", "OK"))
            opened(2)
            ' The main section holds person_loop, which prints the name and then event_loop, and
            ' event_loop has two rows split by the NextEvent marker. With one event per person,
            ' the B row gets an empty name, so each person yields A<event>B. 花子's line starting
            ' again at A shows that the rows restart for each person.
            File.WriteAllText(Path.Combine(formats, "two.personformat"), String.Join(vbCrLf, {"2 event rows", ">>>>main>>>>", "%%person_loop%%", "<<<<main<<<<", ">>>>person_loop>>>>", "%%person_name%%:%%event_loop%%", "<<<<person_loop<<<<", ">>>>event_loop>>>>", "A%%event_name%%", "<!-- NextEvent --!>", "B%%event_name%%", "<<<<event_loop<<<<"}))
            Answer(Sub() f.mnuPersonHTML.PerformClick(), Sub(fm) CType(fm, PersonHTML).OK_Button.PerformClick())
            opened(3)
        Finally
            ' Finally restores the default folder name even when an assertion fails, so later
            ' tests find the shipped formats.
            CONST_PERSONFORMAT_DIR = "personformat"
        End Try
        ' Line breaks are removed so the name and its event rows, written on separate lines, match
        ' as one string.
        html = Net.WebUtility.HtmlDecode(File.ReadAllText("outputPersonList.html")).Replace(vbCrLf, "")
        Assert.Contains("山田 太郎:A結婚B", html)
        Assert.Contains("山田 花子:A出産B", html)
    End Sub

    <Fact>
    Public Sub ChronologicalTableChartsAllOrOnePersonAndOutputsTheList()
        Dim f = BuildTree()
        Dim opened = Browser()
        Answer(Sub() f.mnuChronologicalTable.PerformClick(),
               Sub(fm)
                   Dim t = CType(fm, ChronologicalTable)
                   ' names lists the non-empty labels with an Integer Tag in the chart's left
                   ' panel; these are the charted person names.
                   Dim names = Function() t.spliterSub.Panel1.Controls.OfType(Of Label)().Where(Function(l) TypeOf l.Tag Is Integer AndAlso l.Text <> "").Select(Function(l) l.Text).ToList()
                   Assert.Equal({"山田 太郎", "山田 花子", "山田 一郎", "山田 次郎"}, names())
                   'the preview hands the document back with the printer's controller
                   Dim printer = t.PrintDocument.PrintController
                   t.toolPrintPreview.PerformClick()
                   ' Assert.Same proves that the preview put back the very controller it found,
                   ' not a new one.
                   Assert.Same(printer, t.PrintDocument.PrintController)
                   'its printed page, caught before it reaches the printer
                   Dim controller As New Printing.PreviewPrintController
                   t.PrintDocument.PrintController = controller
                   t.toolPrint.PerformClick()
                   ' One captured page shows that the whole chart prints on a single page.
                   Assert.Single(controller.GetPreviewPageInfo())
                   ' Entry 3 of the table's list charts only 山田 花子, so the list order is not the
                   ' card order.
                   t.lstView.SelectedIndex = 3
                   Assert.Equal({"山田 花子"}, names())
                   ' toolPersonHTML writes the page for the charted person only, as the check for
                   ' 太郎 below confirms.
                   t.toolPersonHTML.PerformClick()
                   t.toolExit.PerformClick()
               End Sub,
               Sub(preview) preview.Close())
        Assert.Equal({"outputPersonList.html"}, opened(1))
        Dim html = Net.WebUtility.HtmlDecode(File.ReadAllText("outputPersonList.html"))
        Assert.Contains("山田 花子", html)
        Assert.DoesNotContain("太郎", html)
    End Sub

    <Fact>
    Public Sub WebLinksGoToTheBrowser()
        Dim f = BuildTree()
        ' Selecting card 0 makes the address box and the map button work on that person.
        Drag(Field(Of ctrlPerson())(f, "objPerson")(0).lblName, 0, 0)
        f.txtAddress.Text = "東京都 千代田区"
        Dim opened = Browser()
        f.btnMap.PerformClick()
        opened(1)
        f.mnuHelpOnline.PerformClick()
        Dim urls = opened(2)
        ' The map address carries the typed address UTF-8 percent-encoded, with the space sent as
        ' '+'. The help entry sends a local help.html.
        Assert.Contains("q=%E6%9D%B1%E4%BA%AC%E9%83%BD+%E5%8D%83%E4%BB%A3%E7%94%B0%E5%8C%BA&", urls(0))
        Assert.EndsWith("help.html", urls(1))


        'a relation that links to a page opens it on a double-click
        Dim label = Field(Of Label())(f, "objRelation")(0)
        Drag(label, 0, 0)
        ' optRelationApp2 makes the relation open the text of txtRelationApp on a double-click.
        f.optRelationApp2.Checked = True
        f.txtRelationApp.Text = "http://localhost/family page"
        ' OnDoubleClick is protected, so reflection raises it as a real double-click would.
        label.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, {EventArgs.Empty})
        ' The address reaches the browser as typed, with the space kept.
        Assert.Equal("http://localhost/family page", opened(3)(2))

        'the news text is kept when it is plain ASCII
        Dim news = Path.Combine(TempDir(), "PR.txt")
        File.WriteAllText(news, "<p>news</p>")
        ' A file URI stands in for the news address, so the test reads local text and needs no
        ' network.
        CONST_GET_PR_URL = New Uri(news).AbsoluteUri
        ' With the news pane visible, the help click also fetches the news; its text must arrive
        ' at CONST_PRODUCT_PR_URL unchanged.
        f.webPR.Visible = True
        f.mnuHelpOnline.PerformClick()
        Assert.Equal("<p>news</p>", File.ReadAllText(CONST_PRODUCT_PR_URL))
    End Sub
End Class
