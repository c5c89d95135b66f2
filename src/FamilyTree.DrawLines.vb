Imports System.Drawing.Drawing2D

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    '矢印の種類(tpPoints.Arrow、0=矢印なし)
    Private Enum tpArrowKinds
        ''' <summary>
        ''' DrawLinePoints handles only the values 1 and 2, so an Arrow of 0 or any other value
        ''' draws no arrowhead.
        ''' </summary>
        sngNone = 0
        sngLeft = 1     '関係→人物(ArrowIDs1)
        sngRight = 2    '人物→関係(ArrowIDs2)
    End Enum

#Region "ライン描画(DrawLinePoints)"

    '==================================================================================================
    ' 機能：GetDrawPoints で求めたポイントのラインを描画する
    '(I) Points    ：ポイント情報
    '(I) PointCnt  ：最後のポイント番号(-1=なし)
    '(I) NotAdjust ：GetDrawPoints で調整済みのため、ここでは使わない
    '(I) StartLeft, StartTop：描画開始位置(この分ずらして描画)
    '==================================================================================================
    Private Sub DrawLinePoints(ByRef g As Graphics, ByVal Points() As tpPoints, ByVal PointCnt As Long, ByVal NotAdjust As Boolean, ByVal StartLeft As Single, ByVal StartTop As Single)
        Dim i As Long
        Dim x1 As Single, y1 As Single, x2 As Single, y2 As Single
        Dim MedY As Single
        Dim Percent As Single
        Dim xPen As Pen
        Dim Seg(,) As Single

        ' With no point array, nothing is drawn.
        If Points Is Nothing Then Exit Sub

        ' The upper bound is clamped to the array, so a PointCnt of -1 draws nothing. A PointCnt
        ' of 10 with only 5 points draws entries 0 to 4.
        For i = 0 To Math.Min(PointCnt, Points.Length - 1)
            ' Entries without a pen are skipped.
            If Points(i).Pen Is Nothing Then Continue For

            ' The start offsets are subtracted so that the chart position StartLeft,StartTop lands
            ' at 0,0 on g.
            x1 = Points(i).PointX - StartLeft
            y1 = Points(i).PointY - StartTop
            x2 = Points(i).ToPointX - StartLeft
            y2 = Points(i).ToPointY - StartTop

            ' LineKind 0 makes an elbow of three segments: a vertical segment to MedY, a
            ' horizontal one across, then a vertical one to the end point. Any other kind is one
            ' straight segment.
            If Points(i).LineKind = 0 Then
                '角線(LinePercent の位置で曲げる)
                Percent = 50
                ' An empty LinePercent bends the line halfway. Example: y1=100, y2=300 and
                ' LinePercent "25" give MedY = 100 + 200*25/100 = 150.
                If Points(i).LinePercent <> "" Then Percent = Val(Points(i).LinePercent)
                MedY = y1 + (y2 - y1) * Percent / 100
                ' Each row of Seg holds one segment as x1, y1, x2, y2.
                Seg = New Single(,) {{x1, y1, x1, MedY}, {x1, MedY, x2, MedY}, {x2, MedY, x2, y2}}
            Else
                Seg = New Single(,) {{x1, y1, x2, y2}}
            End If

            '共有のペンを変えないように複製して使う
            xPen = CType(Points(i).Pen.Clone(), Pen)
            ' DashStyle.Custom marks a double line. The cloned pen is made three times wider and
            ' split by CompoundArray into two bands with a gap in the middle fifth. Example: width
            ' 2 becomes 6, giving two 2.4-wide strips with a 1.2 gap.
            If Points(i).Pen.DashStyle = DashStyle.Custom Then
                '二重線
                xPen.DashStyle = DashStyle.Solid
                xPen.Width = xPen.Width * 3
                xPen.CompoundArray = New Single() {0.0F, 0.4F, 0.6F, 1.0F}
            End If

            ' GetUpperBound(0) is 2 for an elbow and 0 for a straight line.
            For s As Integer = 0 To Seg.GetUpperBound(0)
                g.DrawLine(xPen, Seg(s, 0), Seg(s, 1), Seg(s, 2), Seg(s, 3))
            Next

            '矢印(sngLeft は人物側、sngRight は関係側の線分の中央に)
            Dim Last As Integer = Seg.GetUpperBound(0)
            ' sngLeft puts the head on the last segment, pointing at the end point. sngRight puts
            ' it on the first segment, reversed so it points at the start point. The head size
            ' uses the original pen width, not the tripled one.
            Select Case Points(i).Arrow
                Case tpArrowKinds.sngLeft
                    DrawArrowHead(g, Points(i).Pen.Color, Points(i).Pen.Width, Seg(Last, 0), Seg(Last, 1), Seg(Last, 2), Seg(Last, 3))
                Case tpArrowKinds.sngRight
                    DrawArrowHead(g, Points(i).Pen.Color, Points(i).Pen.Width, Seg(0, 2), Seg(0, 3), Seg(0, 0), Seg(0, 1))
            End Select

            ' Each clone is disposed every pass, so the shared pen in Points is never altered.
            xPen.Dispose()
        Next
    End Sub

    '線分(From→To)の中央に To 向きの矢じりを描く
    Private Sub DrawArrowHead(ByRef g As Graphics, ByVal xColor As Color, ByVal PenWidth As Single, ByVal FromX As Single, ByVal FromY As Single, ByVal ToX As Single, ByVal ToY As Single)
        ' A zero-length segment gets no head, which also avoids dividing by zero below.
        Dim Length As Double = Math.Sqrt((ToX - FromX) ^ 2 + (ToY - FromY) ^ 2)
        If Length = 0 Then Exit Sub

        Dim ux As Single = (ToX - FromX) / Length
        Dim uy As Single = (ToY - FromY) / Length
        ' The head grows with the pen: a width of 1 gives a size of 10.
        Dim Size As Single = 8 + PenWidth * 2
        ' The tip is placed half a size past the midpoint, so the head is centred on it. Example:
        ' segment (0,0)-(100,0) with size 10 gives the tip (55,0) and back corners (45,5) and
        ' (45,-5).
        Dim tx As Single = (FromX + ToX) / 2 + ux * Size / 2
        Dim ty As Single = (FromY + ToY) / 2 + uy * Size / 2
        Dim Head() As PointF = {New PointF(tx, ty), _
                                New PointF(tx - ux * Size - uy * Size / 2, ty - uy * Size + ux * Size / 2), _
                                New PointF(tx - ux * Size + uy * Size / 2, ty - uy * Size - ux * Size / 2)}
        Using xBrush As New SolidBrush(xColor)
            g.FillPolygon(xBrush, Head)
        End Using
    End Sub

#End Region

#Region "浮きオブジェクト・選択・人物の描画"

    '==================================================================================================
    ' 機能：線の下に描くもの(浮かし表示の影、印刷時は家族・関係のラベルと画像)を描画する
    '==================================================================================================
    Private Sub DrawFloatObject(ByRef g As Graphics, ByVal NotAdjust As Boolean, ByVal DispPerson As Boolean, ByVal DispFamily As Boolean, ByVal DispRelation As Boolean, ByVal DispFamilyID As Integer, ByVal StartLeft As Single, ByVal StartTop As Single)
        ' PrintID stays empty when all families are shown. Otherwise it is the chosen family's
        ' FamilyIDs wrapped in commas and is passed to CheckPrintPerson.
        Dim PrintID As String = ""
        Dim PL As Single = StartLeft, PT As Single = StartTop
        Dim Items As New List(Of Control)

        If DispFamilyID >= 0 Then PrintID = "," & xFamily(DispFamilyID).FamilyIDs & ","
        ' On screen (NotAdjust False), picMain's offset is added, so positions become relative to
        ' picMain. When printing, only the start offset is used.
        If Not NotAdjust Then PL += picMain.Left : PT += picMain.Top

        ' Persons are collected here only for their shadows. Their boxes are drawn later by
        ' DrawPersonPrint so that they sit above the lines.
        If DispPerson And Not objPerson Is Nothing Then
            For Each wPerson As ctrlPerson In objPerson
                If CheckPrintPerson(PrintID, wPerson.MyPerson.ID) Then Items.Add(wPerson)
            Next
        End If
        '家族の枠は全体表示のときだけ
        If DispFamily And DispFamilyID = -1 And Not objFamily Is Nothing Then
            ' Family frames and their pictures are added only in the whole-tree view. A picture is
            ' added only when PicturePath is set.
            For Each wFamily As clsFamily In xFamily
                Items.Add(objFamily(wFamily.ID))
                If wFamily.PicturePath <> "" Then Items.Add(objFamilyPic(wFamily.ID))
            Next
        End If
        If DispRelation And Not objRelation Is Nothing Then
            For Each wRelation As clsRelation In xRelation
                ' A relation is included when CheckPrintPerson accepts its RelationIDs and both
                ' arrow ID lists joined by commas.
                If CheckPrintPerson(PrintID, wRelation.RelationIDs & "," & wRelation.ArrowIDs1 & "," & wRelation.ArrowIDs2) Then
                    Items.Add(objRelation(wRelation.ID))
                    If wRelation.PicturePath <> "" Then Items.Add(objRelationPic(wRelation.ID))
                End If
            Next
        End If

        For Each Item As Control In Items
            If Item Is Nothing Then Continue For
            ' Hidden controls are skipped only on screen. When printing, they are still drawn.
            If Not NotAdjust And Not Item.Visible Then Continue For
            '影
            If xSetting.Base_DrawFloat Then
                ' The shadow is offset 4 pixels right and down and drawn first, so the object
                ' covers all but its edge.
                g.FillRectangle(Brushes.DimGray, Item.Left - PL + 4, Item.Top - PT + 4, Item.Width, Item.Height)
            End If
            '印刷時は人物以外のオブジェクトをここで描く
            If NotAdjust And Not TypeOf Item Is ctrlPerson Then DrawControlImage(g, Item, Item.Left - PL, Item.Top - PT)
        Next
    End Sub

    '==================================================================================================
    ' 機能：選択中・複数選択中のオブジェクトに選択枠を描画する
    '==================================================================================================
    Private Sub DrawSelectObject(ByRef g As Graphics)
        Dim Items As New List(Of Control)

        ' The current selections and the multi-selections are merged, so an object may be framed
        ' twice at the same spot.
        If Not xNowPerson Is Nothing Then Items.Add(objPerson(xNowPerson.ID))
        If Not xNowFamily Is Nothing Then Items.Add(objFamily(xNowFamily.ID))
        If Not xNowRelation Is Nothing Then Items.Add(objRelation(xNowRelation.ID))
        If Not objPerson Is Nothing Then
            For Each wPerson As ctrlPerson In objPerson
                If wPerson.MultiSelected Then Items.Add(wPerson)
            Next
        End If
        ' The multi-select strings are comma-separated indexes, and empty pieces are skipped.
        For Each s As String In Split(sFamilyMultiSelect, ",")
            If s <> "" Then Items.Add(objFamily(Val(s)))
        Next
        For Each s As String In Split(sRelationMultiSelect, ",")
            If s <> "" Then Items.Add(objRelation(Val(s)))
        Next

        Using xPen As New Pen(Color.Red, 2)
            xPen.DashStyle = DashStyle.Dash
            For Each Item As Control In Items
                If Item Is Nothing OrElse Not Item.Visible Then Continue For
                ' The frame starts 3 pixels outside the control's top-left and ends 2 pixels past
                ' its right and bottom, in picMain coordinates.
                g.DrawRectangle(xPen, Item.Left - picMain.Left - 3, Item.Top - picMain.Top - 3, Item.Width + 5, Item.Height + 5)
            Next
        End Using
    End Sub

    '==================================================================================================
    ' 機能：印刷用に人物を描画する
    '==================================================================================================
    Private Sub DrawPersonPrint(ByRef g As Graphics, ByVal DispPerson As Boolean, ByVal DispFamily As Boolean, ByVal DispRelation As Boolean, ByVal DispFamilyID As Integer, ByVal StartLeft As Single, ByVal StartTop As Single)
        Dim PrintID As String = ""

        ' Nothing is drawn when persons are switched off or no person controls exist.
        If Not DispPerson Or objPerson Is Nothing Then Exit Sub
        If DispFamilyID >= 0 Then PrintID = "," & xFamily(DispFamilyID).FamilyIDs & ","

        For Each wPerson As ctrlPerson In objPerson
            If CheckPrintPerson(PrintID, wPerson.MyPerson.ID) Then
                ' Only the start offset is removed, matching DrawFloatObject's printing path.
                DrawControlImage(g, wPerson, wPerson.Left - StartLeft, wPerson.Top - StartTop)
            End If
        Next
    End Sub

    'コントロールの見た目(子コントロールを含む)を g に描く
    Private Sub DrawControlImage(ByRef g As Graphics, ByVal Item As Control, ByVal X As Single, ByVal Y As Single)
        ' Zero-size controls are skipped, since a Bitmap needs a positive width and height.
        If Item.Width <= 0 Or Item.Height <= 0 Then Exit Sub

        Using bmp As New Bitmap(Item.Width, Item.Height)
            Item.DrawToBitmap(bmp, New Rectangle(0, 0, Item.Width, Item.Height))
            g.DrawImage(bmp, X, Y, Item.Width, Item.Height)
        End Using
        '枠線(DrawToBitmap が枠を描かない環境のため)
        Dim Border = Item.GetType().GetProperty("BorderStyle")
        ' Any control with a BorderStyle property that is not 0 gets a one-pixel black frame. The
        ' -1 keeps the frame inside the control's bounds.
        If Not Border Is Nothing AndAlso CInt(Border.GetValue(Item, Nothing)) <> 0 Then
            g.DrawRectangle(Pens.Black, X, Y, Item.Width - 1, Item.Height - 1)
        End If
        ' Visible children are drawn recursively at the parent position plus their own offset.
        ' They go from the last index to the first, so index 0, the front control in WinForms
        ' z-order, ends up on top.
        For i As Integer = Item.Controls.Count - 1 To 0 Step -1
            If Item.Controls(i).Visible Then DrawControlImage(g, Item.Controls(i), X + Item.Controls(i).Left, Y + Item.Controls(i).Top)
        Next
    End Sub

#End Region

End Class
