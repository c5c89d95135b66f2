Imports FamilyTreeTools

<Collection("App")>
Public Class EventTests
    ''' <summary>
    ''' Returns a dialog handler that fills the name and date and presses Add. It does not close the
    ''' dialog, so callers can add more or press OK or Cancel.
    ''' </summary>
    Friend Shared Function AddEvent(name As String, day As Date) As Action(Of Form)
        Return Sub(fm)
                   Dim d = CType(fm, EventEdit)
                   d.txtName.Text = name
                   d.dtpDay.Value = day
                   d.btnAdd.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub EventsAreAddedInDateOrderShownInTooltipAndCancelKeepsThem()
        Dim f = BuildTree()
        Dim card = Field(Of ctrlPerson())(f, "objPerson")(3)
        ' A zero-distance drag selects card 3, 山田 次郎, as the person whose events are edited.
        Drag(card.lblName, 0, 0)
        Answer(Sub() f.btnEvent.PerformClick(),
               Sub(fm)
                   AddEvent("卒業", #3/20/2020#)(fm)
                   AddEvent("入学", #4/1/2016#)(fm)
                   ' The events are entered out of order, but the list shows them sorted by date
                   ' with a yyyy/MM/dd prefix.
                   Assert.Equal({"2016/04/01 入学", "2020/03/20 卒業"}, CType(fm, EventEdit).lstEvent.Items.Cast(Of String)())
                   CType(fm, EventEdit).OK_Button.PerformClick()
               End Sub)
        Dim events = Field(Of clsPerson())(f, "xPerson")(3).EventInfo
        Assert.Equal({"入学", "卒業"}, events.Select(Function(e) e.Name))

        ' Hovering the name label makes its tooltip list the person's events.
        Mouse(card.lblName, "MouseHover", 0, 0)
        Assert.Contains("2016/04/01 入学", f.ToolTip.GetToolTip(card.lblName))

        Answer(Sub() f.btnEvent.PerformClick(),
               Sub(fm)
                   Dim d = CType(fm, EventEdit)
                   d.lstEvent.SelectedIndex = 0
                   d.txtName.Text = "変更"
                   d.btnChange.PerformClick()
                   ' The change and the delete happen only in the dialog; Cancel throws both away,
                   ' as the check that follows shows.
                   d.btnDelete.PerformClick()
                   d.Cancel_Button.PerformClick()
               End Sub)
        Assert.Equal({"入学", "卒業"}, Field(Of clsPerson())(f, "xPerson")(3).EventInfo.Select(Function(e) e.Name))

        'kept in the file
        Dim kkz = Path.Combine(TempDir(), "events.kkz")
        ' The save, the new tree and the reopen show that the event dates survive the .kkz file.
        Answer(Sub() f.mnuAddSaveFamilyTree.PerformClick(), FileName(kkz), Press("OK"))
        NewTree()
        Answer(Sub() f.mnuOpenFamilyTree.PerformClick(), FileName(kkz))
        events = Field(Of clsPerson())(f, "xPerson")(3).EventInfo
        Assert.Equal({#4/1/2016#, #3/20/2020#}, events.Select(Function(e) e.Day))
    End Sub
End Class
