Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel

''' <summary>
''' Stand-in for Excel, made by CreateObject("Excel.Application"): it holds the members that the
''' program's Excel export and import call, and does their work on real workbook files through
''' NPOI. Visible shows the open workbooks in a plain window, a grid for each sheet.
''' </summary>
<ProgId("Excel.Application")>
Public Class Application
    Private ReadOnly m_Workbooks As New Workbooks(Me)
    Private m_Visible As Boolean
    Friend Window As Form

    ''' <summary>
    ''' Nothing in this stub reads DisplayAlerts. In Excel, setting it to False suppresses prompts.
    ''' </summary>
    Public Property DisplayAlerts As Boolean = True

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return m_Workbooks
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            If value Then ShowWindow() Else If Window IsNot Nothing Then Window.Hide()
        End Set
    End Property

    Public Sub Quit()
        If Window IsNot Nothing Then Window.Close()
        m_Workbooks.Items.Clear()
    End Sub

    '開いているブックをシートごとの表で見せる
    Friend Sub ShowWindow()
        If Not m_Visible Then Exit Sub
        If Window Is Nothing OrElse Window.IsDisposed Then
            Window = New Form With {.Text = "Excel", .Width = 900, .Height = 600}
            Window.Controls.Add(New TabControl With {.Dock = DockStyle.Fill, .Name = "tabSheets"})
        End If
        Dim tabs = CType(Window.Controls("tabSheets"), TabControl)
        tabs.TabPages.Clear()
        For Each book In m_Workbooks.Items
            For Each sheet In book.Sheets
                Dim page As New TabPage(sheet.Name)
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .Name = sheet.Name, .ReadOnly = True, .AllowUserToAddRows = False}
                Dim lastRow = sheet.Sheet.LastRowNum
                Dim columns = 0
                For r = 0 To lastRow
                    Dim row = sheet.Sheet.GetRow(r)
                    If row IsNot Nothing Then columns = Math.Max(columns, CInt(row.LastCellNum))
                Next
                For c = 0 To columns - 1
                    grid.Columns.Add("C" & c, ChrW(AscW("A"c) + c Mod 26))
                Next
                If columns > 0 Then
                    For r = 0 To lastRow
                        Dim values(columns - 1) As Object
                        For c = 0 To columns - 1
                            values(c) = Range.CellText(sheet.Sheet, r, c)
                        Next
                        grid.Rows.Add(values)
                    Next
                End If
                page.Controls.Add(grid)
                tabs.TabPages.Add(page)
            Next
        Next
        Window.Show()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly m_App As Application
    Friend ReadOnly Items As New List(Of Workbook)

    Friend Sub New(app As Application)
        m_App = app
    End Sub

    Public Function Open(FileName As String, Optional UpdateLinks As Object = Nothing) As Workbook
        Dim book As IWorkbook
        Using stream As New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
            book = WorkbookFactory.Create(stream)
        End Using
        Dim opened As New Workbook(m_App, book)
        Items.Add(opened)
        m_App.ShowWindow()
        Return opened
    End Function
End Class

Public Class Workbook
    Private ReadOnly m_App As Application
    Friend ReadOnly Book As IWorkbook
    Friend ReadOnly Sheets As New List(Of Worksheet)

    Friend Sub New(app As Application, book As IWorkbook)
        m_App = app
        Me.Book = book
        For i = 0 To book.NumberOfSheets - 1
            Sheets.Add(New Worksheet(app, book.GetSheetAt(i)))
        Next
    End Sub

    Public Function Worksheets(name As String) As Worksheet
        Dim found = Sheets.FirstOrDefault(Function(s) s.Name = name)
        ' A missing sheet name throws ArgumentException here, where Excel raises a COM error.
        If found Is Nothing Then Throw New ArgumentException("no sheet " & name)
        Return found
    End Function

    Public Sub Close()
        m_App.Workbooks.Items.Remove(Me)
        m_App.ShowWindow()
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly m_App As Application
    Friend ReadOnly Sheet As ISheet
    Friend Selected As New CellPosition(0, 0)

    Friend Sub New(app As Application, sheet As ISheet)
        m_App = app
        Me.Sheet = sheet
    End Sub

    Friend ReadOnly Property Name As String
        Get
            Return Sheet.SheetName
        End Get
    End Property

    Public Sub Activate()
        Sheet.Workbook.SetActiveSheet(Sheet.Workbook.GetSheetIndex(Sheet))
        If m_App.Window IsNot Nothing AndAlso Not m_App.Window.IsDisposed Then
            Dim tabs = CType(m_App.Window.Controls("tabSheets"), TabControl)
            For Each page As TabPage In tabs.TabPages
                If page.Text = Name Then tabs.SelectedTab = page
            Next
        End If
    End Sub

    Public Function Range(address As String) As Range
        Return New Range(Me, address)
    End Function

    '貼り付け: クリップボードのタブ区切りテキストを選択セルから書き込む。
    '" で始まるセルは閉じる " までが一つのセルで(タブ・改行を含む)、その中の "" は " 一つ
    Public Sub Paste()
        Dim text = Clipboard.GetText().Replace(vbCrLf, vbLf)
        Dim rows As New List(Of List(Of String)) From {New List(Of String)}
        Dim cell As New Text.StringBuilder()
        Dim i = 0
        Do While i < text.Length
            If cell.Length = 0 AndAlso text(i) = """"c Then
                i += 1
                Do While i < text.Length AndAlso Not (text(i) = """"c AndAlso (i + 1 = text.Length OrElse text(i + 1) <> """"c))
                    If text(i) = """"c Then i += 1
                    cell.Append(text(i))
                    i += 1
                Loop
            ElseIf text(i) = ControlChars.Tab OrElse text(i) = ControlChars.Lf Then
                rows(rows.Count - 1).Add(cell.ToString())
                cell.Clear()
                If text(i) = ControlChars.Lf Then rows.Add(New List(Of String))
            Else
                cell.Append(text(i))
            End If
            i += 1
        Loop
        If cell.Length > 0 OrElse rows(rows.Count - 1).Count > 0 Then rows(rows.Count - 1).Add(cell.ToString()) Else rows.RemoveAt(rows.Count - 1)
        For r = 0 To rows.Count - 1
            Dim row = If(Sheet.GetRow(Selected.Row + r), Sheet.CreateRow(Selected.Row + r))
            For c = 0 To rows(r).Count - 1
                ' Every pasted cell is written as text, while Excel turns numeric text into
                ' numbers.
                row.CreateCell(Selected.Column + c).SetCellValue(rows(r)(c))
            Next
        Next
        m_App.ShowWindow()
        Activate()
    End Sub
End Class

Public Class Range
    Private ReadOnly m_Sheet As Worksheet
    Private ReadOnly m_Address As String

    Friend Sub New(sheet As Worksheet, address As String)
        m_Sheet = sheet
        m_Address = address
    End Sub

    '"B3" の位置(行・列は 0 から)
    Private Function Position() As CellPosition
        Dim letters = New String(m_Address.TakeWhile(Function(ch) Char.IsLetter(ch)).ToArray()).ToUpperInvariant()
        Dim column = 0
        For Each ch In letters
            column = column * 26 + (AscW(ch) - AscW("A"c) + 1)
        Next
        Return New CellPosition(CInt(m_Address.Substring(letters.Length)) - 1, column - 1)
    End Function

    Public Property Value As Object
        Get
            Dim p = Position()
            Dim row = m_Sheet.Sheet.GetRow(p.Row)
            Dim cell = If(row Is Nothing, Nothing, row.GetCell(p.Column))
            ' An empty or missing cell gives "" here, where Excel gives Nothing.
            If cell Is Nothing Then Return ""
            Dim kind = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
            Select Case kind
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.String
                    Return cell.StringCellValue
                Case Else
                    Return ""
            End Select
        End Get
        Set(value As Object)
            Dim p = Position()
            Dim row = If(m_Sheet.Sheet.GetRow(p.Row), m_Sheet.Sheet.CreateRow(p.Row))
            ' Every value is stored as text through CStr, where Excel keeps numbers and dates as
            ' such.
            row.CreateCell(p.Column).SetCellValue(CStr(value))
        End Set
    End Property

    Public Sub [Select]()
        m_Sheet.Selected = Position()
    End Sub

    ''' <summary>
    ''' EntireColumn and EntireRow give back this same range, unlike Excel, which widens it to whole
    ''' columns or rows.
    ''' </summary>
    Public ReadOnly Property EntireColumn As Range
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property EntireRow As Range
        Get
            Return Me
        End Get
    End Property

    '列幅・行高の自動調整(列 A:Z の幅を内容に合わせる)
    Public Sub AutoFit()
        ' Only column addresses such as "A:C" are handled, and then columns A to Z are all sized
        ' whatever the range names. Excel fits exactly the given columns, and fits rows for
        ' addresses such as "1:3".
        If Not m_Address.Contains(":") OrElse Char.IsDigit(m_Address(0)) Then Exit Sub
        For c = 0 To 25
            m_Sheet.Sheet.AutoSizeColumn(c)
        Next
    End Sub

    Friend Shared Function CellText(sheet As ISheet, r As Integer, c As Integer) As String
        Dim row = sheet.GetRow(r)
        Dim cell = If(row Is Nothing, Nothing, row.GetCell(c))
        Return If(cell Is Nothing, "", cell.ToString())
    End Function
End Class

Friend Structure CellPosition
    Public Row As Integer
    Public Column As Integer

    Public Sub New(row As Integer, column As Integer)
        Me.Row = row
        Me.Column = column
    End Sub
End Structure
