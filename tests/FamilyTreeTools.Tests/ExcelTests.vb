Imports FamilyTreeTools
Imports NPOI.HSSF.UserModel

<Collection("App")>
Public Class ExcelTests
    <Fact>
    Public Sub ExportFillsTheFourSheetsOfTheTemplate()
        Dim f = BuildTree()
        ' The memo has two lines, so the export must keep a line break inside a single cell.
        f.txtFamilyMemo.Text = "一行目" & vbCrLf & "二行目"
        f.mnuExportExcel.PerformClick()
        ' The export opens a window titled "Excel" rather than writing a file, so the test finds
        ' that window among the open forms.
        Dim window = Application.OpenForms.Cast(Of Form).Single(Function(fm) fm.Text = "Excel")
        ' cells joins each row of the named grid with '|'. CStr turns an empty cell into an empty
        ' string, so an empty last column leaves a trailing '|'.
        Dim cells = Function(sheet As String) window.Controls.Find(sheet, True).OfType(Of DataGridView).Single().Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToList()
        Dim persons = cells("個人情報")
        ' One header row plus one row for each of the four persons.
        Assert.Equal(5, persons.Count)
        Assert.Contains("太郎", persons(1))
        'a quoted cell keeps its line breaks: one family, one row
        Assert.Equal({"ID|名称|個人ID|家族|メモ|", "0|山田家|0,1,2,3|山田 太郎" & vbLf & "山田 花子" & vbLf & "山田 一郎" & vbLf & "山田 次郎|一行目" & vbLf & "二行目|"}, cells("家族情報"))
        Assert.Contains("本家", String.Join(vbLf, cells("関係情報")))
        window.Close()

        NewTree()
        ' An empty tree has nothing to export, so a message box is shown instead of the window.
        Answer(Sub() f.mnuExportExcel.PerformClick(), Expect("出力する情報がありません", "OK"))
    End Sub

    <Fact>
    Public Sub ImportAddsThePersonsOfTheSheetAndCancelChangesNothing()
        Dim f = BuildTree()
        Dim xls = Path.Combine(TempDir(), "persons.xls")
        Dim book As New HSSFWorkbook()
        Dim sheet = book.CreateSheet("個人情報")
        ' A header row, then two persons. 一子's death cell holds 不明, which is not a date.
        Dim rows = {New String() {"姓", "名", "生年月日", "性別", "死亡年月日"},
                    New String() {"佐藤", "一子", "1980/02/03", "女", "不明"},
                    New String() {"佐藤", "二郎", "1982/04/05", "男", "2001/02/03"}}
        For r = 0 To 2
            Dim row = sheet.CreateRow(r)
            For c = 0 To 4
                row.CreateCell(c).SetCellValue(rows(r)(c))
            Next
        Next
        Using fs As New FileStream(xls, FileMode.Create)
            book.Write(fs)
        End Using

        ' Cancelling the file dialog imports nothing; the tree keeps its four persons.
        Answer(Sub() f.mnuInportExcel.PerformClick(), Press("Cancel"))
        Assert.Equal(4, Field(Of clsPerson())(f, "xPerson").Length)
        Answer(Sub() f.mnuInportExcel.PerformClick(), FileName(xls))
        Dim persons = Field(Of clsPerson())(f, "xPerson")
        Assert.Equal(6, persons.Length)
        Assert.Equal({"佐藤 一子", "佐藤 二郎"}, persons.Skip(4).Select(Function(p) p.LastName & " " & p.FirstName))
        Assert.Equal({#2/3/1980#, #4/5/1982#}, persons.Skip(4).Select(Function(p) p.BirthDay))
        ' 女 is read as 2 and 男 as 1.
        Assert.Equal({2, 1}, persons.Skip(4).Select(Function(p) p.Sex))
        'a death cell that is not a date leaves the person alive
        Assert.Equal({False, True}, persons.Skip(4).Select(Function(p) p.Death))
        ' A death cell that is a date is kept as yyyy/MM/dd text.
        Assert.Equal("2001/02/03", persons(5).DeathDay)
    End Sub
End Class
