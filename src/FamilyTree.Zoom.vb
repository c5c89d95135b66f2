' Rescales the family tree view when a zoom factor is chosen, and passes several menu, toolbar and
' picture clicks on to handlers. A zoom runs through ChangePerDrawObject: it stops timerDraw,
' scrolls to the origin and hides every control, then rescales the data and the controls. It then
' moves each control from its stored coordinates, snaps people and relations to the grid when that
' is on, shows everything again and redraws the lines. The xPerson, xFamily and xRelation arrays
' are shared by all the loops, and each element's ID picks its control.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' May be Nothing when there are no people; every loop here checks for that before iterating,
    ''' and the same holds for the two arrays below.
    ''' </summary>
    Private xPerson() As clsPerson
    Private xFamily() As clsFamily
    Private xRelation() As clsRelation

    '線の情報を格納する構造体の宣言
    Private Structure tpPoints
        Dim LineKind As Integer
        Dim Arrow As Integer
        Dim Pen As Pen
        Dim PointX As Long
        Dim PointY As Long
        Dim ToPointX As Long
        Dim ToPointY As Long
        Dim LinePercent As String
    End Structure

    Private Sub mnuAdjustmentSpace_Click(sender As System.Object, e As System.EventArgs) Handles mnuAdjustmentSpace.Click
        AdjustmentChangeFrame(True)
    End Sub

    '公開ツールバー関連
    Private Sub tooldownPublicUpdate_Click(sender As System.Object, e As System.EventArgs) Handles tooldownPublicUpdate.Click 'アップロードが新しい事を確認
        PublicUpdate()
    End Sub

    Private Sub tooldownPublicWeb_Click(sender As System.Object, e As System.EventArgs) Handles tooldownPublicWeb.Click
        PublicWeb()
    End Sub

    Private Sub tooldownPublicOpen_Click(sender As System.Object, e As System.EventArgs) Handles tooldownPublicOpen.Click
        PublicOpen()
    End Sub

    ''' <summary>
    ''' A factor of 1 means 100%. fDrawPer must still hold the old factor when UpdateDrawPerData and
    ''' UpdateDrawPerObject run, because both receive the ratio of new to old. For example, going
    ''' from 50% to 150% passes 1.5 / 0.5 = 3. fDrawPer is overwritten only after both calls.
    ''' </summary>
    Private Sub ChangePerDrawObject(Optional fChangeDrawPer As Single = 1)
        Dim objPoint As Point
        Dim xPerson2 As clsPerson = Nothing,
            xRelation2 As clsRelation = Nothing
        Dim lMoveX, lMoveY As Long

        ' Stays off for the whole rescale, so the timer cannot draw while controls are hidden and
        ' partly moved.
        timerDraw.Enabled = False

        ' Scrolling back to the origin first keeps the positions computed below free of the
        ' current scroll offset.
        objPoint.X = 0
        objPoint.Y = 0
        tabMain.TabPages(0).AutoScrollPosition = objPoint
        ' Every control is hidden before it moves, so none is shown at an intermediate position.
        Call RedrawAllObject(False)
        picChangeFrame.Left = 0
        picChangeFrame.Top = 0

        Call UpdateDrawPerData(fChangeDrawPer / fDrawPer, fChangeDrawPer)
        Call ChangePositionAllObject()
        If nFrameX <= 0 And nFrameY <= 0 Then
            picChangeFrame.Left = nFrameX + picMain.Left
            picChangeFrame.Top = nFrameY + picMain.Top
        End If
        Call UpdateDrawPerObject(fChangeDrawPer / fDrawPer, fChangeDrawPer)
        fDrawPer = fChangeDrawPer

        If mnuDispGrid.Checked = True And xSetting.Base_NotSnapToGrid = False Then
            '描画をずらして、グリッドの桝に揃える
            If Not xPerson Is Nothing Then
                For Each xPerson2 In xPerson
                    ' The offsets are reset to zero for each object, so every call starts with no
                    ' shift.
                    lMoveX = 0
                    lMoveY = 0
                    Call RevisionMovePerson(objPerson(xPerson2.ID), lMoveX, lMoveY)
                Next
            End If
            If Not xRelation Is Nothing Then
                For Each xRelation2 In xRelation
                    lMoveY = 0
                    lMoveX = 0
                    Call RevisionMoveRelation(objRelation(xRelation2.ID), lMoveY, lMoveX)
                Next
            End If
        End If

        ' The 1 converts to True, so all controls become visible again after the move.
        Call RedrawAllObject(1)
        Call AdjustmentChangeFrame(False)
        Call ReDrawFamilyTreeLine()

        timerDraw.Enabled = True
    End Sub

    Private Sub toolDrawPer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles toolDrawPer.SelectedIndexChanged
        Dim fChangeDrawPer As Single = 1

        ' Any text not in this list, such as a typed value, leaves the factor at 1 (100%).
        Select Case toolDrawPer.Text
            Case "25%" : fChangeDrawPer = 0.25
            Case "50%" : fChangeDrawPer = 0.5
            Case "75%" : fChangeDrawPer = 0.75
            Case "100%" : fChangeDrawPer = 1
            Case "150%" : fChangeDrawPer = 1.5
            Case "200%" : fChangeDrawPer = 2
        End Select
        Call ChangePerDrawObject(fChangeDrawPer)
    End Sub

    '表示設定に合わせて、すべてのコントロールの位置を変更
    Private Sub ChangePositionAllObject()
        Dim xPerson2 As clsPerson = Nothing,
            xFamily2 As clsFamily = Nothing,
            xRelation2 As clsRelation = Nothing

        '個人コントロール
        If Not xPerson Is Nothing Then
            ' Stored X and Y are relative to picMain, so each control goes to the stored value
            ' plus picMain's offset. For example, X = 120 with picMain.Left = 8 gives Left = 128.
            For Each xPerson2 In xPerson
                With objPerson(xPerson2.ID)
                    .Left = xPerson2.X + picMain.Left
                    .Top = xPerson2.Y + picMain.Top
                End With
            Next
        End If

        '家族コントロール
        If Not xFamily Is Nothing Then
            For Each xFamily2 In xFamily
                With objFamily(xFamily2.ID)
                End With
            Next
        End If

        '関係コントロール
        If Not xRelation Is Nothing Then
            For Each xRelation2 In xRelation
                With objRelation(xRelation2.ID)
                    .Left = xRelation2.X + picMain.Left
                    .Top = xRelation2.Y + picMain.Top
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the visibility of the controls for every person, family and relation; arrays that are
    ''' Nothing are skipped.
    ''' </summary>
    Private Sub RedrawAllObject(ByVal bRedraw As Boolean)
        Dim xPerson2 As clsPerson = Nothing,
            xFamily2 As clsFamily = Nothing,
            xRelation2 As clsRelation = Nothing

        '個人コントロール
        If Not xPerson Is Nothing Then
            For Each xPerson2 In xPerson
                objPerson(xPerson2.ID).Visible = bRedraw
            Next
        End If

        '家族コントロール
        If Not xFamily Is Nothing Then
            For Each xFamily2 In xFamily
                objFamily(xFamily2.ID).Visible = bRedraw
                ' A picture control is toggled only when a picture path is set; otherwise its
                ' visibility is left as it was.
                If xFamily2.PicturePath <> "" Then objFamilyPic(xFamily2.ID).Visible = bRedraw
            Next
        End If

        '関係コントロール
        If Not xRelation Is Nothing Then
            For Each xRelation2 In xRelation
                objRelation(xRelation2.ID).Visible = bRedraw
                If xRelation2.PicturePath <> "" Then objRelationPic(xRelation2.ID).Visible = bRedraw
            Next
        End If
    End Sub

    Private Sub picFace_Click(sender As System.Object, e As System.EventArgs) Handles picFace.Click
        OpenFacePicFileDialog()
    End Sub

    Private Sub picFamilyPic_Click(sender As System.Object, e As System.EventArgs) Handles picFamilyPic.Click
        OpenFamilyPicFileDialog()
    End Sub

    Private Sub picRelationPic_Click(sender As System.Object, e As System.EventArgs) Handles picRelationPic.Click
        OpenRelationPicFileDialog()
    End Sub

End Class
