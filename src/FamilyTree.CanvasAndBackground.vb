' Keeps the family-tree editing form's canvas in step with its data. It picks, clears and paints a
' background image, pans the canvas by mouse drag or when the cursor nears the screen edge, and
' paints the canvas with background, grid, out-of-range shading, objects and connecting lines. The
' arrays xPerson, xFamily and xRelation are the shared state that the copy, zoom and path routines
' walk over, while objPerson, objFamily and objRelation hold the matching on-screen controls,
' looked up by ID. Image paths, including the background, are either checked against disk with a
' fallback or rewritten relative to a base path. Most state changes end with a call to
' AdjustmentChangeFrame(False).
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Drawing2D
Imports System.IO

Imports System.Data.OleDb


Imports FamilyTreeTools.FamilyTree.clsObjectManager

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "   コピー処理関連"
    ''' <summary>パブリック変数の内容をコピーする</summary>
    Private Sub DeepCopyPublicClass(ByRef xPublicPerson() As clsPerson, _
                                 ByRef xPublicFamily() As clsFamily, _
                                 ByRef xPublicRelation() As clsRelation)

        ' The three ByRef outputs are reset first, so a source array that is Nothing leaves its
        ' output as Nothing rather than keeping earlier contents.
        xPublicPerson = Nothing
        xPublicFamily = Nothing
        xPublicRelation = Nothing

        If Not xPerson Is Nothing Then
            For i As Integer = 0 To xPerson.Length - 1
                ' The output grows by one slot per element with ReDim Preserve, so it ends with
                ' the same length as the source, and each slot is left holding the result of that
                ' element's DeepCopy.
                ReDim Preserve xPublicPerson(i)
                xPublicPerson(i) = New clsPerson
                xPublicPerson(i) = xPerson(i).DeepCopy
            Next
        End If

        If Not xFamily Is Nothing Then
            For i As Integer = 0 To xFamily.Length - 1
                ReDim Preserve xPublicFamily(i)
                xPublicFamily(i) = New clsFamily
                xPublicFamily(i) = xFamily(i).DeepCopy
            Next
        End If

        If Not xRelation Is Nothing Then
            For i As Integer = 0 To xRelation.Length - 1
                ReDim Preserve xPublicRelation(i)
                xPublicRelation(i) = New clsRelation
                xPublicRelation(i) = xRelation(i).DeepCopy
            Next
        End If

    End Sub
#End Region

#Region "   背景画像設定関連"
    ''' <summary>
    ''' Path of the background image; an empty string means no background. After ChangeRelativePath
    ''' it may hold a path relative to a base path rather than an absolute one.
    ''' </summary>
    Private sBackGroundPic As String = ""

    ''' <summary>[背景] - [背景の追加]</summary>
    Private Sub mnuAddBackGround_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles mnuAddBackGround.Click
        ' The menu bar, tool bar and context menu entries all route to setBackGroundPic, so dialog
        ' behaviour is changed in one place.
        setBackGroundPic()
    End Sub

    ''' <summary>[背景] - [背景を設定する] - [背景の追加]</summary>
    Private Sub toolAddBackGround_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles toolAddBackGround.Click
        setBackGroundPic()
    End Sub

    ''' <summary>右クリックメニュー - [背景の追加]</summary>
    Private Sub cmnuAddBackGround_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmnuAddBackGround.Click
        setBackGroundPic()
    End Sub

    ''' <summary>背景になる画像を設定する</summary>
    Private Sub setBackGroundPic()
        Try

            Dim dlgOpenImageFile As OpenFileDialog = New OpenFileDialog

            ' The dialog is pre-filled from the current background: the part after the last
            ' backslash becomes the file name and everything before it the initial directory. For
            ' "C:\img\back.png" the name is "back.png" and the directory length is 15 - 8 - 1 = 6,
            ' giving "C:\img".
            Dim sTemp As String = sBackGroundPic
            Dim buf() As String = Split(sTemp, "\")
            If sTemp = "" Then
                dlgOpenImageFile.FileName = ""
            Else
                dlgOpenImageFile.FileName = buf(UBound(buf))
            End If

            If sTemp <> "" Then
                ' A path with no backslash, such as "back.png", gives a length of 8 - 8 - 1 = -1,
                ' so Mid throws; this inner Try swallows that and the dialog opens without an
                ' initial directory.
                Try
                    dlgOpenImageFile.InitialDirectory = _
                        Mid(sTemp, 1, Len(sTemp) - Len(buf(UBound(buf))) - 1)
                Catch ex As Exception
                End Try
            End If

            dlgOpenImageFile.Filter = _
                "イメージ ファイル(*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
            dlgOpenImageFile.Title = "イメージ ファイルの選択"
            dlgOpenImageFile.RestoreDirectory = True

            ' Only an OK result replaces the stored path and refreshes; cancelling leaves the
            ' previous background untouched.
            If dlgOpenImageFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                sBackGroundPic = dlgOpenImageFile.FileName
                AdjustmentChangeFrame(False)
            End If
            dlgOpenImageFile.Dispose()

        Catch ex As Exception
            MsgBox("ファイルが開けませんでした。" & vbCrLf & _
                    "ファイル形式が違う可能性などが考えられます。", _
                    MsgBoxStyle.Exclamation, "エラー")
        End Try

    End Sub

    ''' <summary>[背景] - [背景を削除する]</summary>
    Private Sub mnuClearBackGround_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearBackGround.Click
        clearBackGroundPic()
    End Sub

    ''' <summary>右クリックメニュー - [背景を削除する]</summary>
    Private Sub cmnuClearBackGround_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearBackGround.Click
        clearBackGroundPic()
    End Sub

    ''' <summary>背景の削除</summary>
    Private Sub clearBackGroundPic()
        ' Clearing only empties the path; getBackGroundImage then returns Nothing and the paint
        ' step skips the image.
        sBackGroundPic = ""
        AdjustmentChangeFrame(False)
    End Sub

    ''' <summary>[背景] - [表示]</summary>
    Private Sub mnuDispBackGround_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispBackGround.Click
        ' The menu check mark itself is the display flag: picMain_Paint reads
        ' mnuDispBackGround.Checked and discards the loaded image when it is off, while the stored
        ' path is kept.
        mnuDispBackGround.Checked = Not mnuDispBackGround.Checked
        AdjustmentChangeFrame(False)
    End Sub

    ''' <summary>背景として登録されているイメージを取得する</summary>
    Private Function getBackGroundImage() As System.Drawing.Image
        Try
            If sBackGroundPic <> "" Then
                ' The image is resolved through ChangeEffectiveImage with the currently open file
                ' and the stored path; any exception is turned into Nothing, so an unreadable
                ' image leaves the canvas without a background.
                Return ChangeEffectiveImage(NowOpenFile, sBackGroundPic)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

#Region "   コピー関連処理"
    ''' <summary>[編集] - [コピー]</summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        procCopy()
    End Sub

    ''' <summary>[ツール バー] - [コピー]</summary>
    Private Sub toolCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolCopy.Click
        procCopy()
    End Sub

    ''' <summary>右クリック - [コピー]</summary>
    Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
        procCopy()
    End Sub

    Private Sub procCopy()
        ' The selected edit tab decides what is copied: 0 passes the current person, 1 the current
        ' family and 2 the current relation to the matching MakeNew routine; any other index does
        ' nothing. bCopyProcFlag is True only while that call runs.
        bCopyProcFlag = True

        Select Case tabEdit.SelectedIndex
            Case 0 '人物情報
                MakeNewPerson(xNowPerson)
            Case 1 '家族情報
                MakeNewFamily(xNowFamily)
            Case 2   '関係情報
                MakeNewRelation(xNowRelation)
        End Select

        bCopyProcFlag = False
    End Sub

    ''' <summary>選択されているオブジェクトのIDを取得する</summary>
    Private Sub GetSelectObjectAndID(ByRef SelectObject As Integer, _
                                 ByRef SelectID As Integer)
        ' The tab index doubles as the object kind (0 person, 1 family, 2 relation); the ID stays
        ' -1 when the current object of that kind is Nothing or the index is outside 0 to 2.
        SelectObject = tabEdit.SelectedIndex
        SelectID = -1
        Select Case SelectObject
            Case 0
                If Not xNowPerson Is Nothing Then
                    SelectID = xNowPerson.ID
                End If
            Case 1
                If Not xNowFamily Is Nothing Then
                    SelectID = xNowFamily.ID
                End If
            Case 2
                If Not xNowRelation Is Nothing Then
                    SelectID = xNowRelation.ID
                End If
        End Select
    End Sub

    ''' <summary>要素が一つ選択されている状態かを取得する</summary>
    Private Function EqualOneSelectObject() As Boolean
        Dim results As Boolean = False
        Dim SelectID As Integer
        Dim SelectObject As Integer

        ' Exactly one item must be in the multi-selection; otherwise Exit Function returns the
        ' default False.
        If Not MultiSelectingCount() = 1 Then
            '複数選択されていた場合
            Exit Function
        End If

        ' The current object of the selected tab must then be that one item: persons are checked
        ' through their control's MultiSelected flag, families and relations by comparing the ID
        ' as text with sFamilyMultiSelect or sRelationMultiSelect. With one item selected, tab 1
        ' and current family ID 3, an sFamilyMultiSelect of "3" gives True.
        GetSelectObjectAndID(SelectObject, SelectID)
        If SelectID = -1 Then
            results = False
        Else
            Select Case SelectObject
                Case 0
                    ' objPerson is indexed by the person ID, so the ID must be a valid index into
                    ' that array.
                    If objPerson(SelectID).MultiSelected Then
                        results = True
                        GoTo EndRoutine
                    End If
                Case 1
                    If SelectID.ToString = sFamilyMultiSelect Then
                        results = True
                        GoTo EndRoutine
                    End If
                Case 2
                    If SelectID.ToString = sRelationMultiSelect Then
                        results = True
                        GoTo EndRoutine
                    End If
            End Select

            results = False

        End If

EndRoutine:
        Return results
    End Function
#End Region

#Region "   インターフェース関連"

    ''' <summary>
    ''' Timestamp text of the last edge-scroll step, used to throttle
    ''' AdjustmentScrollBarForCornerMouse.
    ''' </summary>
    Private StaticDateTimeForCorner As String = ""

    ''' <summary>画面端の処理</summary>
    Private Sub AdjustmentScrollBarForCornerMouse()

        ' The format goes down to tenths of a second, so repeated calls that produce the same text
        ' return at once and at most one scroll step runs per tenth.
        If StaticDateTimeForCorner = Format(Now, "yyyyMMddhhmmssf") Then
            Exit Sub
        End If

        StaticDateTimeForCorner = Format(Now, "yyyyMMddhhmmssf")

        Dim x As Long
        Dim y As Long

        ' The cursor position is in screen coordinates and is compared with the primary screen's
        ' working area, not with the canvas bounds.
        x = System.Windows.Forms.Cursor.Position.X
        y = System.Windows.Forms.Cursor.Position.Y

        Dim nX As Integer = 0
        Dim nY As Integer = 0
        Dim pointMargin As Integer = 20

        ' Within 20 pixels of an edge the direction becomes -1 (left or top) or 1 (right or
        ' bottom); near a corner both axes are set at once.
        If x < pointMargin Then nX = -1
        If y < pointMargin Then nY = -1
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - pointMargin < x Then nX = 1
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - pointMargin < y Then nY = 1

        If nX <> 0 Or nY <> 0 Then
            ' AutoScrollPosition reads back as negative offsets but is set with positive ones,
            ' hence 0 minus the current value. With a current value of (-200, -40), nX = 1 and nY
            ' = 0, the new position is (220, 40), a 20-pixel step right.
            tabMain.TabPages(0).AutoScrollPosition = _
                New System.Drawing.Point(0 - tabMain.TabPages(0).AutoScrollPosition.X + (nX * pointMargin), _
                                         0 - tabMain.TabPages(0).AutoScrollPosition.Y + (nY * pointMargin))
        End If

        ' Runs even when no scroll happened, as long as the throttle let the call through.
        AdjustmentChangeFrame(False)

    End Sub

#End Region

#Region " COPY & PASTE "
    Private Sub cmnuSelectClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSelectClearAll.Click
        '全解除
        ClearMultiSelectAll()
        ClearSelectBackColor()

        ' Clearing all selections also drops the current person, family and relation.
        xNowPerson = Nothing   '人物情報
        xNowFamily = Nothing   '家族情報
        xNowRelation = Nothing   '関係情報

        'コントロール編集 - 複数解除
        bNotUpdateFlag = True

        ' The three edit panels are redrawn empty while bNotUpdateFlag is True, and the flag is
        ' lowered again right after.
        RedrawPersonForm(Nothing)    '人情報表示
        RedrawFamilyForm(Nothing)    '家族情報表示
        RedrawRelationForm(Nothing)   '関係情報表示

        bNotUpdateFlag = False
    End Sub

#End Region

#Region " 再調整 "
    Private Sub cmnuAdjustmentSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAdjustmentSpace.Click
        ' Only this context menu entry passes True to AdjustmentChangeFrame; every other call in
        ' this class passes False.
        AdjustmentChangeFrame(True)
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' InitializeVocabulary sets label captions, so it must follow InitializeComponent, which
        ' creates those labels.
        InitializeVocabulary()
    End Sub

    ''' <summary>表示文字列の設定</summary>
    Private Sub InitializeVocabulary()
        ' Each caption comes from Word.Text at a fixed index. The indices are not contiguous, and
        ' lblEvent uses 23 while lblMemo uses 24, so a change must follow the index and not the
        ' line order.
        lblName.Text = Word.Text(1)
        lblKana.Text = Word.Text(4)
        lblNickName.Text = Word.Text(7)
        lblPic.Text = Word.Text(8)
        lblBirthDay.Text = Word.Text(10)
        chkDeath.Text = Word.Text(11)
        lblBlood.Text = Word.Text(14)
        lblSex.Text = Word.Text(15)
        lblSpouse.Text = Word.Text(16)
        lblDad.Text = Word.Text(17)
        lblMam.Text = Word.Text(18)
        lblZipCode.Text = Word.Text(19)
        lblAddress.Text = Word.Text(20)
        lblTelNumber.Text = Word.Text(21)
        lblCellphoneNumber.Text = Word.Text(22)
        lblMemo.Text = Word.Text(24)
        lblEvent.Text = Word.Text(23)
    End Sub

#Region "   マウス"
    Private Sub picMain_MouseDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseDown
        ' On a left press the cursor becomes a 16 by 16 image drawn from "HandClose.gif" in
        ' WorkImage and turned into an icon handle with GetHicon. The press point is stored for
        ' the drag in picMain_MouseMove.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim bmp As New Bitmap(16, 16)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(WorkImage.Images.Item("HandClose.gif"), 0, 0, 16, 16)

            Dim Icon1 As System.Drawing.Icon = System.Drawing.Icon.FromHandle(bmp.GetHicon)
            Me.picMain.Cursor = New Windows.Forms.Cursor(Icon1.Handle)
            ' The Cursor has been built from the icon handle, after which the icon, graphics and
            ' bitmap are disposed.
            Icon1.Dispose()
            g.Dispose()
            bmp.Dispose()

            StartMouseDownX = e.X
            StartMouseDownY = e.Y

        End If
    End Sub


    Private Sub picMain_MouseMove(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The offset from the press point is subtracted from the current scroll offset, so the
            ' content follows the cursor: at an offset of 200, dragging 30 pixels right gives 200
            ' - 30 = 170.
            Dim nXDiff As Integer = e.X - StartMouseDownX
            Dim nYDiff As Integer = e.Y - StartMouseDownY

            tabMain.TabPages(0).AutoScrollPosition = _
                New System.Drawing.Point(-1 * tabMain.TabPages(0).AutoScrollPosition.X - nXDiff, _
                                         -1 * tabMain.TabPages(0).AutoScrollPosition.Y - nYDiff)
        End If
    End Sub

    Private Sub picMain_MouseUp(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMain.MouseUp
        ' Any button release restores the default cursor, including releases that never started a
        ' drag.
        Me.picMain.Cursor = Cursors.Default
    End Sub

    ''' <summary>メイン画面の描画</summary>
    Private Sub picMain_Paint(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.PaintEventArgs) Handles picMain.Paint
        ' Any exception while painting is swallowed, so a failure leaves whatever was already
        ' drawn.
        Try
            Dim g As Graphics = e.Graphics
            Dim xBackColor As clsRGB = xSetting.Base_MainBackColor
            ' The base colour from the settings goes through RGB and ColorTranslator.FromWin32 to
            ' become a Color.
            g.Clear(ColorTranslator.FromWin32(RGB(xBackColor.R, xBackColor.G, xBackColor.B)))

            ' nMaxX and nMaxY mark the right and bottom edges of the drawable area: the frame
            ' origin plus the size of picChangeFrame.
            Dim nMaxX As Long = nFrameX + picChangeFrame.Width
            Dim nMaxY As Long = nFrameY + picChangeFrame.Height

            '背景
            Dim imgBack As System.Drawing.Image = getBackGroundImage()
            If Not mnuDispBackGround.Checked Then imgBack = Nothing
            ' The background image is stretched over the whole area from the origin to (nMaxX,
            ' nMaxY), not tiled.
            If Not imgBack Is Nothing Then g.DrawImage(imgBack, 0.0F, 0.0F, CSng(nMaxX), CSng(nMaxY))

            'グリッド
            If mnuDispGrid.Checked Then
                Dim nPosX As Long = 0
                Dim nPosY As Long = 0
                ' The tiling limits multiply picMain's pixel size by 1440 / DPI, the
                ' twips-per-pixel factor (15 at 96 DPI).
                Dim fTwipX As Single = 1440.0F / g.DpiX
                Dim fTwipY As Single = 1440.0F / g.DpiY
                Dim nLimitX As Long = CLng(picMain.Height * fTwipX)
                Dim nLimitY As Long = CLng(picMain.Width * fTwipY)
                Dim imgGrid As System.Drawing.Image = GridImage.Images.Item("Grid.gif")
                ' Grid tiles scale with the zoom: at fDrawPer 0.5 each Grid.gif tile is drawn 50
                ' by 50, and the Do...Loop While form draws at least one column and one row.
                Dim nGridSize As Integer = CInt(100.0F * fDrawPer)
                Do
                    nPosY = 0
                    Do
                        g.DrawImage(imgGrid, CSng(nPosX), CSng(nPosY), CSng(nGridSize), CSng(nGridSize))
                        nPosY = nPosY + nGridSize
                    Loop While nLimitY > nPosY
                    nPosX = nPosX + nGridSize
                Loop While nLimitX > nPosX
            End If

            '範囲外
            Dim brush As New SolidBrush(Color.LightGray)
            ' Everything right of nMaxX and below nMaxY is shaded light gray, with 100 extra
            ' pixels so the fill reaches past picMain's edge.
            g.FillRectangle(brush, CSng(nMaxX), 0.0F, CSng(picMain.Width - nMaxX + 100L), CSng(picMain.Height + 100))
            g.FillRectangle(brush, 0.0F, CSng(nMaxY), CSng(picMain.Width + 100), CSng(picMain.Height - nMaxY + 100L))
            brush.Dispose()

            xBackColor = Nothing

            ' Objects are drawn first, then selection marks, then the connecting lines computed
            ' for the current fDrawPer, so the lines end up over the objects.
            DrawFloatObject(g, False, mnuDispPersonObject.Checked, mnuDispFamilyObject.Checked, _
                            mnuDispRelationObject.Checked, -1, 0.0F, 0.0F)
            DrawSelectObject(g)

            Dim nPointCount As Long = -1
            Dim xPoints() As tpPoints = Nothing
            GetDrawPoints(xPoints, nPointCount, False, mnuDispPersonObject.Checked, mnuDispFamilyObject.Checked, _
                          mnuDispRelationObject.Checked, -1, fDrawPer)
            DrawLinePoints(g, xPoints, nPointCount, False, 0.0F, 0.0F)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "   表示倍率変更時"
    Private Sub UpdateDrawPerData(ByVal fPer_NowPer As Single, _
                                  ByVal fPer_OrgPer As Single)
        ' Stored person and relation positions and the frame origin are multiplied by fPer_NowPer,
        ' so an X of 200 at 1.5 becomes 300. Families keep their positions and only get a font
        ' size of 9 when theirs is zero or less; relations get the same fallback.
        Try
            'xPerson、xFamily、xRelationの内容を書き換える
            If Not xPerson Is Nothing Then
                For Each xTemp In xPerson
                    xTemp.X = xTemp.X * fPer_NowPer
                    xTemp.Y = xTemp.Y * fPer_NowPer
                Next
            End If

            If Not xFamily Is Nothing Then
                For Each xTemp In xFamily
                    If xTemp.Font.Size <= 0 Then xTemp.Font.Size = 9
                Next
            End If

            If Not xRelation Is Nothing Then
                For Each xTemp In xRelation
                    xTemp.X = xTemp.X * fPer_NowPer
                    xTemp.Y = xTemp.Y * fPer_NowPer
                    If xTemp.Font.Size <= 0 Then xTemp.Font.Size = 9
                Next
            End If

            'MinX、MinY - nFrameX、nFrameY
            nFrameX = nFrameX * fPer_NowPer
            nFrameY = nFrameY * fPer_NowPer
        Catch ex As Exception
            MsgBox("表示倍率変更時にエラーが発生しました。", MsgBoxStyle.Critical, "表示倍率変更")
        End Try
    End Sub

    ''' <summary>表示倍率指定がない場合のデータ更新</summary>
    Private Sub ClearDrawPerData()
        ' The factor is the inverse of the current zoom: with fDrawPer 2 a stored X of 400 goes
        ' back to 200. No font size fallback is applied here.
        Dim fPer_NowPer As Single = 1 / fDrawPer
        Try
            'xPerson、xFamily、xRelationの内容を書き換える
            If Not xPerson Is Nothing Then
                For Each xTemp In xPerson
                    xTemp.X = xTemp.X * fPer_NowPer
                    xTemp.Y = xTemp.Y * fPer_NowPer
                Next
            End If

            If Not xFamily Is Nothing Then
                For Each xTemp In xFamily
                Next
            End If

            If Not xRelation Is Nothing Then
                For Each xTemp In xRelation
                    xTemp.X = xTemp.X * fPer_NowPer
                    xTemp.Y = xTemp.Y * fPer_NowPer
                Next
            End If

            'MinX、MinY - nFrameX、nFrameY
            nFrameX = nFrameX * fPer_NowPer
            nFrameY = nFrameY * fPer_NowPer
        Catch ex As Exception
            MsgBox("表示倍率変更時にエラーが発生しました。", MsgBoxStyle.Critical, "表示倍率変更")
        End Try
    End Sub

    ''' <summary>表示倍率の変更をオブジェクトに通知</summary>
    Private Sub UpdateDrawPerObject(ByVal fPer_NowPer As Single, _
                                  ByVal fPer_OrgPer As Single)
        ' Each stored item's ID is used to look up its control, so IDs must be valid indices into
        ' objPerson, objFamily and objRelation.
        Try
            'xPerson、xFamily、xRelationの内容を書き換える
            If Not xPerson Is Nothing Then
                For Each xTemp In xPerson
                    UpdateDrawPerObjectPerson(xTemp.ID, fPer_NowPer, fPer_OrgPer)
                Next
            End If

            If Not xFamily Is Nothing Then
                For Each xTemp In xFamily
                    UpdateDrawPerObjectFamily(xTemp.ID, fPer_NowPer, fPer_OrgPer)
                Next
            End If

            If Not xRelation Is Nothing Then
                For Each xTemp In xRelation
                    UpdateDrawPerObjectRelation(xTemp.ID, fPer_NowPer, fPer_OrgPer)
                Next
            End If
        Catch ex As Exception
            MsgBox("表示倍率変更時にエラーが発生しました。", MsgBoxStyle.Critical, "表示倍率変更")
        End Try
    End Sub

    Private Sub UpdateDrawPerObjectPerson(ByVal nID As Integer, _
                                  ByVal fPer_NowPer As Single, _
                                  ByVal fPer_OrgPer As Single)
        Dim ocTemp As ctrlPerson = objPerson(nID)
        ' Person controls rescale themselves through ChangePerDrawSize, which receives both
        ' factors.
        ocTemp.ChangePerDrawSize(fPer_NowPer, fPer_OrgPer)
        ocTemp = Nothing
    End Sub

    Private Sub UpdateDrawPerObjectFamily(ByVal nID As Integer, _
                                  ByVal fPer_NowPer As Single, _
                                  ByVal fPer_OrgPer As Single)
        With objFamily(nID)
            ' A Font cannot be resized in place, so a new one is built that carries over bold,
            ' italic and underline. Its size is the stored size in xFamily times fPer_OrgPer, so
            ' xFamily must also be indexed by ID.
            Dim style As System.Drawing.FontStyle = FontStyle.Regular
            If objFamily(nID).Font.Bold Then style = style Or FontStyle.Bold
            If objFamily(nID).Font.Italic Then style = style Or FontStyle.Italic
            If objFamily(nID).Font.Underline Then style = style Or FontStyle.Underline
            .Font = New System.Drawing.Font(.Font.Name, xFamily(nID).Font.Size * fPer_OrgPer, _
                                            style)
        End With

        With objFamilyPic(nID)
            ' The picture box is a square of 50 times fPer_OrgPer placed above the label at the
            ' same left edge: at 1.2 it is 60 by 60, with its top 60 pixels above the label's top.
            .Top = objFamily(nID).Top - (50 * fPer_OrgPer)
            .Left = objFamily(nID).Left
            .Height = 50 * fPer_OrgPer
            .Width = 50 * fPer_OrgPer
        End With

    End Sub

    Private Sub UpdateDrawPerObjectRelation(ByVal nID As Integer, _
                                  ByVal fPer_NowPer As Single, _
                                  ByVal fPer_OrgPer As Single)
        With objRelation(nID)
            ' Same rebuild as for families, taking the size from xRelation and placing
            ' objRelationPic above the label the same way.
            Dim style As System.Drawing.FontStyle = FontStyle.Regular
            If objRelation(nID).Font.Bold Then style = style Or FontStyle.Bold
            If objRelation(nID).Font.Italic Then style = style Or FontStyle.Italic
            If objRelation(nID).Font.Underline Then style = style Or FontStyle.Underline
            .Font = New System.Drawing.Font(.Font.Name, xRelation(nID).Font.Size * fPer_OrgPer, _
                                            style)
        End With

        With objRelationPic(nID)
            .Top = objRelation(nID).Top - (50 * fPer_OrgPer)
            .Left = objRelation(nID).Left
            .Height = 50 * fPer_OrgPer
            .Width = 50 * fPer_OrgPer
        End With

    End Sub
#End Region

    Private Sub UpdateUnknownPath(ByVal sBasePath As String)
        ' Each non-empty path is checked on disk. A missing person photo falls back to
        ' CONST_DEFAULT_IMAGE, while a missing family, relation or background picture becomes an
        ' empty string, which for the background means none.
        If Not xPerson Is Nothing Then
            For Each xTemp In xPerson
                If xTemp.PhotoPath <> "" Then
                    xTemp.PhotoPath = CheckUnknownPath(sBasePath, xTemp.PhotoPath, CONST_DEFAULT_IMAGE)
                End If
            Next
        End If

        If Not xFamily Is Nothing Then
            For Each xTemp In xFamily
                If xTemp.PicturePath <> "" Then
                    xTemp.PicturePath = CheckUnknownPath(sBasePath, xTemp.PicturePath, "")
                End If
            Next
        End If

        If Not xRelation Is Nothing Then
            For Each xTemp In xRelation
                If xTemp.PicturePath <> "" Then
                    xTemp.PicturePath = CheckUnknownPath(sBasePath, xTemp.PicturePath, "")
                End If
            Next
        End If

        If sBackGroundPic <> "" Then
            sBackGroundPic = CheckUnknownPath(sBasePath, sBackGroundPic, "")
        End If

    End Sub

    ''' <summary>ファイル等が存在するかをチェックし、存在しない場合は代替パスを返す</summary>
    Private Function CheckUnknownPath(ByVal sBasePath As String, _
                                      ByVal sCheckPath As String, _
                                      ByVal sDefaultPath As String) As String
        Dim file As New clsFile
        ' A path found only through the local path is still returned as the original sCheckPath,
        ' unchanged.
        Dim results As String = sCheckPath
        Dim bGet As Boolean = False

        ' Dir returns an empty string when nothing matches, so the path is accepted if it exists
        ' as given, or else if the path GetLocalPath builds from the base path exists.
        If Dir(sCheckPath) <> "" Then bGet = True
        If Not bGet Then
            Dim sLocalPath As String = file.GetLocalPath(sBasePath, sCheckPath)
            If Dir(sLocalPath) <> "" Then bGet = True
        End If

        If Not bGet Then
            ' When neither exists the user is told and sDefaultPath is returned; the message
            ' mentions the default image even when the default is empty.
            MsgBox("'" & sCheckPath & "'" & vbCrLf & "が見つかりませんでした。" & _
                   vbCrLf & vbCrLf & "デフォルト画像に変更します。", MsgBoxStyle.Exclamation, "不明ファイルの検出")
            results = sDefaultPath
        End If

        Return results
    End Function

    ''' <summary>画像パスを相対パスに変換する</summary>
    ''' <param name="sBasePath">System.String</param>
    Private Sub ChangeRelativePath(ByVal sBasePath As String)

        ' Every non-empty path, including the background, is rewritten by GetRelativePath against
        ' sBasePath, and empty paths stay empty.
        Dim file As New clsFile
        If Not xPerson Is Nothing Then
            For Each xTemp In xPerson
                If Not xTemp.PhotoPath = "" Then
                    xTemp.PhotoPath = file.GetRelativePath(sBasePath, xTemp.PhotoPath)
                End If
            Next
        End If

        If Not xFamily Is Nothing Then
            For Each xTemp In xFamily
                If Not xTemp.PicturePath = "" Then
                    xTemp.PicturePath = file.GetRelativePath(sBasePath, xTemp.PicturePath)

                End If
            Next
        End If

        If Not xRelation Is Nothing Then
            For Each xTemp In xRelation
                If Not xTemp.PicturePath = "" Then
                    xTemp.PicturePath = file.GetRelativePath(sBasePath, xTemp.PicturePath)
                End If
            Next
        End If

        If Not sBackGroundPic = "" Then
            sBackGroundPic = file.GetRelativePath(sBasePath, sBackGroundPic)
        End If
    End Sub

End Class
