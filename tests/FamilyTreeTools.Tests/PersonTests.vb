Imports FamilyTreeTools

<Collection("App")>
Public Class PersonTests
    <Fact>
    Public Sub PersonIsMadeFromEachStartEditedAndDeletedWithItsLinks()
        ' BuildTree yields four persons, and the menu, the toolbar button and the context menu
        ' each add one more, so 4 + 3 = 7 persons, and the first one added has index 4.
        Dim f = BuildTree()
        f.mnuNewPerson.PerformClick()
        f.btnNewPerson.PerformClick()
        f.cmnuNewPerson.PerformClick()
        Dim persons = Field(Of clsPerson())(f, "xPerson")
        Assert.Equal(7, persons.Length)

        ' A zero-distance drag on card 4's name label selects that person, so the edits below and
        ' the assertions on xPerson(4) refer to the same person.
        Drag(Field(Of ctrlPerson())(f, "objPerson")(4).lblName, 0, 0)
        f.txtLastNameX.Text = "やまだ"
        f.txtNickName.Text = "ヤマ"
        f.cmbBlood.SelectedIndex = 1
        f.cmbSex.SelectedIndex = 2
        f.txtZipCode.Text = "100-0001"
        f.txtAddress.Text = "東京都千代田区"
        f.txtTelNumber.Text = "03-0000-0000"
        f.txtMemo.Text = "メモ"
        ' Builds a handler for the InputWareki dialog that sets the era and the date text, then
        ' confirms with OK.
        Dim wareki = Function(era As String, day As String) As Action(Of Form)
                         Return Sub(fm)
                                    Dim w = CType(fm, InputWareki)
                                    w.cmbWareki.Text = era
                                    w.txtDate.Text = day
                                    w.OK_Button.PerformClick()
                                End Sub
                     End Function
        ' 昭和50年 is 1975, so the birth day becomes 1975/04/01, as the assertion on BirthDay
        ' expects.
        Answer(Sub() f.btnBirthDayWareki.PerformClick(), wareki("昭和", "50年04月01日"))
        f.chkDeath.Checked = True
        f.txtDeathDay.Text = "2020/01/02"
        ' Display size index 1 should shrink the card below 120 px, which is checked after the
        ' age.
        f.cmbDispSize.SelectedIndex = 1
        ' Pumps queued UI messages so the edits reach the person object before it is read.
        Application.DoEvents()
        Dim p = Field(Of clsPerson())(f, "xPerson")(4)
        Assert.Equal({"やまだ", "ヤマ", "100-0001", "東京都千代田区", "03-0000-0000", "メモ"}, {p.LastNameX, p.NickName, p.ZipCode, p.Address, p.TelNumber, CStr(p.Memo)})
        Assert.Equal(#4/1/1975#, p.BirthDay)
        Assert.True(p.Death, "death")
        'a month of the age counts once its day is reached (to the death day 2020/01/02)
        Answer(Sub() f.btnBirthDayWareki.PerformClick(), wareki("平成", "12年01月03日"))
        ' 平成12年01月03日 is 2000/01/03. Counting to the death day 2020/01/02 gives 19 years up to
        ' 2019/01/03 and 11 more months up to 2019/12/03. The twelfth month would only complete on
        ' 01/03, one day past death.
        Assert.Equal("19歳11ヶ月", f.txtAge.Text)
        Assert.Equal(1, p.DispSize)
        Assert.True(Field(Of ctrlPerson())(f, "objPerson")(4).Height < 120, "height " & Field(Of ctrlPerson())(f, "objPerson")(4).Height)

        'deleting the father takes him out of the family, the relation, the spouse and the children
        Drag(Field(Of ctrlPerson())(f, "objPerson")(0).lblName, 0, 0)
        ' The confirmation containing 削除しますか is answered Yes, so the deletion goes through.
        Answer(Sub() f.mnuDelPerson.PerformClick(), Expect("削除しますか", "Yes"))
        persons = Field(Of clsPerson())(f, "xPerson")
        ' Removing person 0 shifts everyone down by one. 花子 moves 1→0 and loses her spouse, so
        ' SpouseID is -1. The children move 2,3→1,2 with DadID -1 and MamID 0. The family
        ' "0,1,2,3" drops 0 and renumbers to "0,1,2".
        Assert.Equal(6, persons.Length)
        Assert.Equal("花子", persons(0).FirstName)
        Assert.Equal(-1, persons(0).SpouseID)
        Assert.Equal({-1, -1}, {persons(1).DadID, persons(2).DadID})
        Assert.Equal({0, 0}, {persons(1).MamID, persons(2).MamID})
        Assert.Equal("0,1,2", Field(Of clsFamily())(f, "xFamily")(0).FamilyIDs)
    End Sub

    <Fact>
    Public Sub WarekiDialogRefusesAWrongDateAndIsDisposedAfterUse()
        Dim f = BuildTree()
        ' Selects 花子 (person 1), whose birth and death days are entered below.
        Drag(Field(Of ctrlPerson())(f, "objPerson")(1).lblName, 0, 0)
        f.chkDeath.Checked = True
        Dim dialogs As New List(Of Form)
        ' Records each dialog shown and then types the wrong date and the right date into the same
        ' dialog. The wrong one must raise the 正しくありません message, answered OK, and leave the dialog
        ' open so the second try is accepted.
        Dim enter = Function(era As String, wrong As String, right As String) As Action(Of Form)
                        Return Sub(fm)
                                   dialogs.Add(fm)
                                   Dim w = CType(fm, InputWareki)
                                   w.cmbWareki.Text = era
                                   For Each d In {wrong, right}
                                       w.txtDate.Text = d
                                       w.OK_Button.PerformClick()
                                   Next
                               End Sub
                    End Function
        ' Month 13 with day 40, and below that February 30th, are the invalid entries. 昭和50年04月01日
        ' is 1975/04/01 and 平成30年01月02日 is 2018/01/02.
        Answer(Sub() f.btnBirthDayWareki.PerformClick(), enter("昭和", "99年13月40日", "50年04月01日"), Expect("正しくありません", "OK"))
        Answer(Sub() f.btnDeathDayWareki.PerformClick(), enter("平成", "30年02月30日", "30年01月02日"), Expect("正しくありません", "OK"))
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Application.DoEvents()
        ' Each InputWareki instance recorded above has to report IsDisposed once its dialog is
        ' done.
        Assert.True(dialogs.All(Function(d) d.IsDisposed))
        Dim p = Field(Of clsPerson())(f, "xPerson")(1)
        Assert.Equal({#4/1/1975#, #1/2/2018#}, {p.BirthDay, CDate(p.DeathDay)})

        'a 令和 date shows its era and is taken back unchanged
        Answer(Sub() f.btnDeathDayWareki.PerformClick(), enter("令和", "02年02月30日", "02年05月01日"), Expect("正しくありません", "OK"))
        Answer(Sub() f.btnDeathDayWareki.PerformClick(),
               Sub(fm)
                   Assert.Equal("令和", CType(fm, InputWareki).cmbWareki.Text)
                   CType(fm, InputWareki).OK_Button.PerformClick()
               End Sub)
        ' 令和02年05月01日 is 2020/05/01. Confirming the reopened dialog without edits keeps that
        ' value.
        Assert.Equal(#5/1/2020#, CDate(p.DeathDay))
        ' The main form is still shown after all the dialogs have closed.
        Assert.True(f.Visible)
    End Sub
End Class
