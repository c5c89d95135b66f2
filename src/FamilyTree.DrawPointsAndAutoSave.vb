' The FamilyTree form part here turns the on-screen person, relation and family-frame controls
' into a flat list of line segments for drawing or printing. It also runs a timer that redraws
' those lines and writes a hidden backup copy of the tree, and it starts new person entry from the
' toolbar. GetDrawPoints walks xRelation, then xFamily, then objPerson, appending one tpPoints
' entry per segment and moving family label and picture controls as it goes. CheckPrintPerson
' filters each person ID against an optional comma-wrapped print list. timerDraw_Tick calls
' ReDrawFamilyTreeLine on every tick and calls AutoSaveProc once its stored deadline has passed.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

#Region "Point（プリント）(Points)"

    '==================================================================================================
    ' 機能：ポイント情報を取得する
    '(I)   NotAdjust：ポジションのアジャストの必要の有無
    '(I/O) Points   ：ポイント情報
    '(Out) PointCnt ：ポイント数
    '==================================================================================================
    Private Sub GetDrawPoints(ByRef Points() As tpPoints, ByRef PointCnt As Long, Optional ByVal NotAdjust As Boolean = False, Optional ByVal DispPerson As Boolean = True, Optional ByVal DispFamily As Boolean = True, Optional ByVal DispRelation As Boolean = True, Optional ByVal DispFamilyID As Integer = -1, Optional ByVal fPer As Single = 1)

        ' An empty PrintID means no filter, so every person passes CheckPrintPerson; otherwise it
        ' holds the chosen family's member IDs wrapped in commas, e.g. FamilyIDs "3,5" gives
        ' ",3,5,".
        Dim PrintID As String = ""
        ' Offset subtracted from every control position so that points are expressed relative to
        ' picMain when adjustment is wanted.
        Dim PL As Integer, PT As Integer
        Dim L1 As Long, T1 As Long
        Dim IDs() As String, ID As String
        Dim objRelation1 As clsRelation
        ' Per-member corner coordinates of the frame around one person; only indexes 1 to 4 are
        ' used.
        Dim B() As Integer, B2() As Integer   '枠用（アジャスト後）
        ' Running extreme corners over all members of one family; together they form the frame's
        ' bounding box.
        Dim L3() As Integer, T3() As Integer  '枠用
        Dim kk As Integer           '枠用
        Dim Lrm As Integer
        Dim Tpm As Integer
        ' Centers of the father's and mother's controls, used to aim a child's line at the
        ' midpoint between them.
        Dim DadL As Long, MamL As Long, DadT As Long, MamT As Long
        ' Start and end corner indexes of the frame edge being emitted in the kk loop.
        Dim Hlfnamewid As Integer
        Dim Hlfnametop As Integer

        'ポイント数初期化
        PointCnt = -1
        ' After this, PointCnt is -1 and Points is Nothing, which is what the caller sees when no
        ' segment qualifies; every later addition raises PointCnt first, so it always holds the
        ' last valid index.
        Erase Points

        '印刷する family id が指定されていたら、その ID を検索用文字として括っておく
        If DispFamilyID >= 0 Then PrintID = "," & xFamily(DispFamilyID).FamilyIDs & ","

        'ポジションのアジャストが必要かを判断
        If NotAdjust Then
            ' Coordinates stay in the controls' own space, with no picMain offset.
            PL = 0 : PT = 0
        Else
            ' Subtracting picMain's position converts control coordinates into positions relative
            ' to picMain.
            PL = picMain.Left : PT = picMain.Top
        End If

        'Relation 描画用に Relation の Point を求める
        If Not xPerson Is Nothing Then

            ' Relation lines and family frames are both built only inside this xPerson check,
            ' because their IDs are bounded by xPerson.Length.
            If DispRelation Then
                If Not objRelation Is Nothing Then
                    'Relation 分ループ
                    For Each objRelation1 In xRelation
                        'Relationの印刷中心座標取得
                        L1 = objRelation(objRelation1.ID).Left + objRelation(objRelation1.ID).Width / 2 - PL
                        ' Width / 2 is a Double, and storing it in a Long rounds half to even;
                        ' e.g. Left 10 and Width 25 give 10 + 12.5 = 22.5, stored as 22.
                        T1 = objRelation(objRelation1.ID).Top + objRelation(objRelation1.ID).Height / 2 - PT

                        'ID 分の線を描画
                        IDs = Split(objRelation1.RelationIDs & "," & objRelation1.ArrowIDs1 & "," & objRelation1.ArrowIDs2, ",")
                        ' The relation, left-arrow and right-arrow lists are joined, so an ID
                        ' listed in more than one of them yields one segment per listing.
                        For Each ID In IDs
                            'ID の Relation をまだ記録していない時
                            If ID <> "" Then
                                If IsNumeric(Val(ID)) Then
                                    ' Val(ID) is checked against the last index of xPerson before
                                    ' it is used to index objPerson.
                                    If Val(ID) <= xPerson.Length - 1 Then
                                        '印刷指定されている時のみ
                                        If CheckPrintPerson(PrintID, ID) Then
                                            ' ID の Relation の中心座標取得、Pointに追加

                                            'ポイント数追加
                                            PointCnt += 1
                                            ' ReDim Preserve grows the array by one slot and keeps
                                            ' all earlier segments.
                                            ReDim Preserve Points(PointCnt)
                                            Points(PointCnt).LineKind = objRelation1.LineKind   'ライン種類
                                            '矢印設定
                                            If InStr("," & objRelation1.ArrowIDs1 & ",", "," & ID & ",") <> 0 Then Points(PointCnt).Arrow = tpArrowKinds.sngLeft
                                            ' ArrowIDs2 is tested after ArrowIDs1, so an ID in
                                            ' both lists ends up with sngRight; an ID in neither
                                            ' keeps the default Arrow value.
                                            If InStr("," & objRelation1.ArrowIDs2 & ",", "," & ID & ",") <> 0 Then Points(PointCnt).Arrow = tpArrowKinds.sngRight
                                            'ペン設定
                                            With objRelation1.Pen
                                                ' The color is packed with RGB into a Win32 color
                                                ' value and converted back, which drops any alpha,
                                                ' so the pen is opaque; Bold gives the width and
                                                ' Line gives the dash style.
                                                Points(PointCnt).Pen = New Pen(System.Drawing.ColorTranslator.FromWin32(RGB(.Color.R, .Color.G, .Color.B)), .Bold)
                                                Points(PointCnt).Pen.DashStyle = .Line
                                            End With
                                            Points(PointCnt).PointX = L1                                                            '中心座標 X 設定
                                            Points(PointCnt).PointY = T1                                                            '中心座標 Y 設定
                                            ' The line ends at the person's center, measured with
                                            ' MainHeight rather than Height for the vertical
                                            ' middle.
                                            Points(PointCnt).ToPointX = objPerson(Val(ID)).Left + objPerson(Val(ID)).Width / 2 - PL  '中心座標テン先 X 設定
                                            Points(PointCnt).ToPointY = objPerson(Val(ID)).Top + objPerson(Val(ID)).MainHeight / 2 - PT '中心座標テン先 Y 設定
                                            ' Carries the relation's line-length setting through
                                            ' to the drawing code unchanged.
                                            Points(PointCnt).LinePercent = objRelation1.LinePercentRelation         'ラインの長さの設定値
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            ' Frames are built only when no single family is chosen, so a filtered print has no
            ' frame segments and does not move family controls.
            If DispFamily Then
                If DispFamilyID = -1 Then
                    If Not objFamily Is Nothing Then
                        ReDim B(4)              '枠用
                        ReDim B2(4)             '枠用
                        ReDim L3(4)             '枠用
                        ReDim T3(4)             '枠用
                        ' Margins scale with fDrawPer, not with the fPer argument; storing in
                        ' Integer rounds half to even, e.g. fDrawPer 1.5 gives Lrm 22.5 → 22 and
                        ' Tpm 7.5 → 8.
                        Lrm = 15 * fDrawPer     '枠用
                        Tpm = 5 * fDrawPer      '枠用

                        'Family（枠）分ループ(×4)
                        For Each objFamily1 In xFamily
                            'kk枠描画用 （1=x start,y end 2=x start,y start,3=x end, y start,4x End, y End)
                            For kk = 1 To 4
                                ' -1 marks a corner as not yet set, so the first qualifying member
                                ' always fills it.
                                L3(kk) = -1
                                T3(kk) = -1
                            Next

                            '枠X, Y座標計算
                            For Each ID In Split(objFamily1.FamilyIDs, ",")
                                'ID の枠（Family）をまだ記録していない時
                                If ID <> "" Then
                                    If IsNumeric(Val(ID)) Then
                                        If Val(ID) <= xPerson.Length - 1 Then
                                            '印刷指定されている時のみ
                                            If CheckPrintPerson(PrintID, ID) Then
                                                ' ID の Family(枠）の座標計算

                                                ' 座標取得
                                                B(1) = objPerson(Val(ID)).Left - Lrm - PL
                                                ' The top corners sit above the person by the family
                                                ' label's height plus Tpm, leaving room for the
                                                ' label inside the frame; with no label control, the
                                                ' plain Lrm margin is used.
                                                If Not objFamily(objFamily1.ID) Is Nothing Then
                                                    B2(1) = objPerson(Val(ID)).Top - objFamily(objFamily1.ID).Height - Tpm - PT
                                                Else
                                                    B2(1) = objPerson(Val(ID)).Top - Lrm - PT
                                                End If
                                                B(2) = objPerson(Val(ID)).Left - Lrm - PL
                                                B2(2) = objPerson(Val(ID)).Top + objPerson(Val(ID)).Height + Lrm - PT
                                                B(3) = objPerson(Val(ID)).Left + objPerson(Val(ID)).Width + Lrm - PL
                                                B2(3) = objPerson(Val(ID)).Top + objPerson(Val(ID)).Height + Lrm - PT
                                                B(4) = objPerson(Val(ID)).Left + objPerson(Val(ID)).Width + Lrm - PL
                                                If Not objFamily(objFamily1.ID) Is Nothing Then
                                                    B2(4) = objPerson(Val(ID)).Top - objFamily(objFamily1.ID).Height - Tpm - PT
                                                Else
                                                    B2(4) = objPerson(Val(ID)).Top - Lrm - PT
                                                End If

                                                ' 座標が大きい場合は入れる
                                                If L3(1) = -1 Or B(1) < L3(1) Then L3(1) = B(1)
                                                ' Corner 1 keeps the smallest x and y (top-left),
                                                ' corner 2 the smallest x and largest y
                                                ' (bottom-left), corner 3 the largest x and y
                                                ' (bottom-right), and corner 4 the largest x and
                                                ' smallest y (top-right). Example: members with Left
                                                ' 100 and 300, Width 80 and Lrm 15 give a left edge
                                                ' at 85 and a right edge at 395.
                                                If T3(1) = -1 Or B2(1) < T3(1) Then T3(1) = B2(1)
                                                If L3(2) = -1 Or B(2) < L3(2) Then L3(2) = B(2)
                                                If T3(2) = -1 Or B2(2) > T3(2) Then T3(2) = B2(2)
                                                If L3(3) = -1 Or B(3) > L3(3) Then L3(3) = B(3)
                                                If T3(3) = -1 Or B2(3) > T3(3) Then T3(3) = B2(3)
                                                If L3(4) = -1 Or B(4) > L3(4) Then L3(4) = B(4)
                                                If T3(4) = -1 Or B2(4) < T3(4) Then T3(4) = B2(4)
                                            End If
                                        End If
                                    End If
                                End If
                            Next


                            'kk枠描画用 （1=x start,y end 2=x start,y start,3=x end, y start,4x End, y End)
                            '枠描画
                            For kk = 1 To 4
                                ' By the code, edges run 1→2 (left side), 2→3 (bottom), 3→4 (right
                                ' side) and 4→1 (top), closing the rectangle.
                                Select Case kk
                                    Case 1
                                        Hlfnamewid = 1
                                        Hlfnametop = 2
                                    Case 2
                                        Hlfnamewid = 2
                                        Hlfnametop = 3
                                    Case 3
                                        Hlfnamewid = 3
                                        Hlfnametop = 4
                                    Case 4
                                        Hlfnamewid = 4
                                        Hlfnametop = 1
                                End Select

                                'データセット
                                PointCnt += 1
                                ' Four edge segments are appended for every family; if no member
                                ' qualified, all corners are still -1 and the four segments
                                ' collapse onto the point (-1, -1).
                                ReDim Preserve Points(PointCnt)
                                ' Frame segments get a fixed LineKind of 1, and LinePercent is
                                ' left at its default.
                                Points(PointCnt).LineKind = 1             'ライン種類
                                With objFamily1.FramePen
                                    Points(PointCnt).Pen = New Pen(System.Drawing.ColorTranslator.FromWin32(RGB(.Color.R, .Color.G, .Color.B)), .Bold)
                                    Points(PointCnt).Pen.DashStyle = .Line
                                End With
                                Points(PointCnt).PointX = L3(Hlfnamewid)
                                Points(PointCnt).PointY = T3(Hlfnamewid)
                                Points(PointCnt).ToPointX = L3(Hlfnametop)
                                Points(PointCnt).ToPointY = T3(Hlfnametop)
                            Next

                            'Family（枠）の位置決め (objフレーム オブジェクトがある時だけ）
                            If Not objFamily(objFamily1.ID) Is Nothing Then
                                ' Adding PL and PT back returns to the controls' coordinate space,
                                ' so the family label sits at the frame's top-left corner.
                                objFamily(objFamily1.ID).Left = L3(1) + PL
                                objFamily(objFamily1.ID).Top = T3(1) + PT
                                If xFamily(objFamily1.ID).PicturePath <> "" Then
                                    objFamilyPic(objFamily1.ID).Left = objFamily(objFamily1.ID).Left
                                    ' The family picture is stacked directly above the label,
                                    ' bottom edge to top edge.
                                    objFamilyPic(objFamily1.ID).Top = objFamily(objFamily1.ID).Top - objFamilyPic(objFamily1.ID).Height

                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If

        'family（枠）の表示(display)を指定されている時だけ
        If DispFamily Then

            '指定がないならすべて表示(display)
            If DispFamilyID = -1 Then

                'まだフレームが一つもない時(hour)は問題外
                If Not objFamily Is Nothing Then

                    'まずフレームをすべて表示設定(FRAME)
                    For Each objFamily1 In xFamily
                        ' This runs after the frames are positioned and sits outside the xPerson
                        ' check, so existing frame controls are shown even when there is no person
                        ' data.
                        If Not objFamily(objFamily1.ID) Is Nothing Then
                            objFamily(objFamily1.ID).Visible = True
                            If xFamily(objFamily1.ID).PicturePath <> "" Then
                                objFamilyPic(objFamily1.ID).Visible = True
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' Person 描画用に Person の Point を求める

        If DispPerson Then
            If Not objPerson Is Nothing Then

                '全 Person 分ループ
                For Each objPerson1 In objPerson
                    ' Each person is included only if CheckPrintPerson passes their ID; the lines
                    ' from that person are built below.
                    If CheckPrintPerson(PrintID, objPerson1.MyPerson.ID) Then
                        'objPerson1 の印刷中心座標取得
                        L1 = objPerson1.Left + objPerson1.Width / 2 - PL
                        T1 = objPerson1.Top + objPerson1.MainHeight / 2 - PT
                        ' Each person with a spouse adds their own segment, so a couple whose
                        ' members each name the other produces two opposite, overlapping segments.
                        If objPerson1.MyPerson.SpouseID >= 0 Then
                            If CheckPrintPerson(PrintID, objPerson1.MyPerson.SpouseID) Then
                                '夫婦ラインデータセット
                                PointCnt += 1
                                ReDim Preserve Points(PointCnt)
                                Points(PointCnt).LineKind = xSetting.Person_LineKind                                                        'ライン種類
                                Points(PointCnt).Pen = PersonSpousePen
                                Points(PointCnt).PointX = L1                                                                                'ptX
                                Points(PointCnt).PointY = T1                                                                                'ptY
                                Points(PointCnt).ToPointX = objPerson(objPerson1.MyPerson.SpouseID).Left + objPerson(objPerson1.MyPerson.SpouseID).Width / 2 - PL 'tP2tX
                                Points(PointCnt).ToPointY = objPerson(objPerson1.MyPerson.SpouseID).Top + objPerson(objPerson1.MyPerson.SpouseID).MainHeight / 2 - PT  'tP2tY
                                Points(PointCnt).LinePercent = objPerson1.MyPerson.LinePercentSpouse                                                    'ラインの長さの設定値
                            End If
                        End If
                        ' With both parents known, a single line goes to the midpoint between
                        ' them; if both are known but one fails the print check, the Else branch
                        ' is skipped and no parent line is drawn.
                        If objPerson1.MyPerson.DadID >= 0 And objPerson1.MyPerson.MamID >= 0 Then
                            ' VB's And evaluates both calls, so both print checks always run.
                            If CheckPrintPerson(PrintID, objPerson1.MyPerson.DadID) And CheckPrintPerson(PrintID, objPerson1.MyPerson.MamID) Then
                                '両親ラインデータセット
                                PointCnt += 1
                                ReDim Preserve Points(PointCnt)
                                Points(PointCnt).LineKind = xSetting.Person_LineKind                                                        'ライン種類
                                Points(PointCnt).Pen = PersonDadMamPen
                                Points(PointCnt).PointX = L1                                                                                'ptX
                                Points(PointCnt).PointY = T1                                                                                'ptY
                                DadL = objPerson(objPerson1.MyPerson.DadID).Left + objPerson(objPerson1.MyPerson.DadID).Width / 2 - PL       'Dad
                                DadT = objPerson(objPerson1.MyPerson.DadID).Top + objPerson(objPerson1.MyPerson.DadID).MainHeight / 2 - PT   'Dad
                                MamL = objPerson(objPerson1.MyPerson.MamID).Left + objPerson(objPerson1.MyPerson.MamID).Width / 2 - PL       'Mam
                                MamT = objPerson(objPerson1.MyPerson.MamID).Top + objPerson(objPerson1.MyPerson.MamID).MainHeight / 2 - PT    'Mam
                                ' Example: a father's center at (100, 50) and a mother's at (300,
                                ' 70) give the target (200, 60).
                                Points(PointCnt).ToPointX = (DadL + MamL) / 2     'tP2tX
                                Points(PointCnt).ToPointY = (DadT + MamT) / 2       'tP2tY
                                Points(PointCnt).LinePercent = objPerson1.MyPerson.LinePercentDadMam        'ラインの長さの設定値
                            End If
                        Else
                            ' Only one parent is known, so the line goes straight to that parent's
                            ' center.
                            If objPerson1.MyPerson.DadID >= 0 Then
                                If CheckPrintPerson(PrintID, objPerson1.MyPerson.DadID) Then
                                    '両親一方ラインデータセット(DAD_Only)
                                    PointCnt += 1
                                    ReDim Preserve Points(PointCnt)
                                    Points(PointCnt).LineKind = xSetting.Person_LineKind            'ライン種類
                                    Points(PointCnt).Pen = PersonDadMamPen
                                    Points(PointCnt).PointX = L1                                    'ptX
                                    Points(PointCnt).PointY = T1                                    'ptY
                                    Points(PointCnt).ToPointX = objPerson(objPerson1.MyPerson.DadID).Left + objPerson(objPerson1.MyPerson.DadID).Width / 2 - PL           'tP2tX
                                    Points(PointCnt).ToPointY = objPerson(objPerson1.MyPerson.DadID).Top + objPerson(objPerson1.MyPerson.DadID).MainHeight / 2 - PT     'tP2tY
                                    Points(PointCnt).LinePercent = objPerson1.MyPerson.LinePercentDadMam    'ラインの長さの設定値
                                End If
                            End If
                            ' Checked on its own, so a known mother with no father still gets a
                            ' line.
                            If objPerson1.MyPerson.MamID >= 0 Then
                                If CheckPrintPerson(PrintID, objPerson1.MyPerson.MamID) Then
                                    '両親一方ラインデータセット
                                    PointCnt += 1
                                    ReDim Preserve Points(PointCnt)
                                    Points(PointCnt).LineKind = xSetting.Person_LineKind                'ライン種類
                                    Points(PointCnt).Pen = PersonDadMamPen
                                    Points(PointCnt).PointX = L1                                        'ptX
                                    Points(PointCnt).PointY = T1                                        'ptY
                                    Points(PointCnt).ToPointX = objPerson(objPerson1.MyPerson.MamID).Left + objPerson(objPerson1.MyPerson.MamID).Width / 2 - PL       'tP2tX
                                    Points(PointCnt).ToPointY = objPerson(objPerson1.MyPerson.MamID).Top + objPerson(objPerson1.MyPerson.MamID).MainHeight / 2 - PT   'tP2tY
                                    Points(PointCnt).LinePercent = objPerson1.MyPerson.LinePercentDadMam                'ラインの長さの設定値
                                End If
                            End If
                        End If
                    End If
                Next
            End If

        End If
    End Sub

    '==================================================================================================
    ' 機能：PrintIDs に PersonID がプリント指定されているかを調べる
    '(I) PrintIDs  ：プリント指定文字列
    '(I) PersonID  ：調べる PersonID
    '戻り：True=プリント対象
    '==================================================================================================
    Private Function CheckPrintPerson(ByVal PrintIDs As String, ByVal PersonID As String) As Boolean

        ' res stays False unless the last step is reached, so each early Exit Function returns
        ' False. An empty PersonID is rejected, and a single ID passes when PrintIDs is empty or
        ' contains ",ID,". Example: with PrintIDs ",3,5,", "5" passes and "7" fails.
        Dim res As Boolean = False
        Dim Check As Boolean
        Dim S() As String, Work As String

        'PersonID指定がない時は privte 抜きで出力
        If PersonID = "" Then Exit Function

        'Personが複数指定時は、それぞれ見ていき、一つでもあればOK
        If InStr(PersonID, ",") = 0 Then

            '指定されていなかったら privte を除く場合は出力無し
            If PrintIDs <> "" Then
                'PrintIDs に PersonID が存在していないなら、privte と＝Falseとする。
                If InStr(PrintIDs, "," & PersonID & ",") = 0 Then
                    ' Matching on ",ID," keeps "1" from matching inside "13".
                    Exit Function
                End If
            End If

        Else
            'Personが複数指定時なのでそれぞれ見ていく。
            Check = False
            ' A comma list is checked piece by piece through recursion; the first passing piece is
            ' enough, e.g. "7,5" against ",3,5," passes through "5". Empty pieces fail through the
            ' empty-ID check.
            S = Split(PersonID, ",")
            For Each Work In S
                If CheckPrintPerson(PrintIDs, Work) Then
                    Check = True
                    Exit For
                End If
            Next

            'False時は親はいないことになり、出力出来ないため抜ける。
            If Check = False Then
                Exit Function
            End If
        End If

        ' Reached only by a single ID that passed the filter, or a list with at least one passing
        ' piece.
        res = True

        Return res
    End Function

#End Region


#Region "描画(Draw)"

    ''' <summary>
    ''' Lines are redrawn on every tick, and the autosave check runs after that.
    ''' </summary>
    Private Sub timerDraw_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerDraw.Tick

        ' Holds the next autosave deadline as a fixed-width "yyyyMMddHHmmssf" string, so string
        ' order matches time order; the initial "" is less than any time, so the first tick always
        ' saves.
        Static f As String = ""

        'ReDraw Lines
        ReDrawFamilyTreeLine()

        '自動保存時間になったら実行
        If f < Format(Now, "yyyyMMddHHmmssf") Then
            ' AutoSaveProc decides for itself whether to save; an interval of 0 makes the next
            ' deadline equal to now, so every later tick calls it and it returns straight away.
            AutoSaveProc()
            ' The new deadline is now plus Base_AutoSaveInterval seconds, to tenths of a second.
            f = Format(DateAdd(DateInterval.Second, xSetting.Base_AutoSaveInterval, Now), "yyyyMMddHHmmssf")
        End If
    End Sub

#End Region


#Region "自動保存処理"

    ''' <summary>
    ''' Writes the current tree as XML into the backup folder under the open file's name prefixed
    ''' with "$$".
    ''' </summary>
    Private Sub AutoSaveProc()
        ' Any exception during backup is caught and discarded, so the timer keeps running and the
        ' next deadline still triggers an attempt.
        Try
            '何もデータがないなら何もしない。
            If xPerson Is Nothing And xFamily Is Nothing And xRelation Is Nothing Then
                ' Skips only when all three data arrays are Nothing; VB's And evaluates every
                ' test.
                Exit Sub
            End If

            'AutoSave がOFFならなにもしない
            If xSetting.Base_AutoSaveInterval = 0 Then
                ' An interval of 0 turns autosave off.
                Exit Sub
            End If

            'フォルダがない時は作る
            If Not IO.Directory.Exists(CONST_BUCKUP_DIR) Then
                IO.Directory.CreateDirectory(CONST_BUCKUP_DIR)
                ' The Hidden attribute is set only when the folder is first created here.
                IO.File.SetAttributes(CONST_BUCKUP_DIR, IO.FileAttributes.Hidden)
            End If

            'xml挿入
            WriteFamilyTreeXml(CONST_BUCKUP_DIR & "\$$" & GetFileNameFromFilePath(NowOpenFile))

        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "ファイルメニュー(File)"

    '==================================================================================================
    ' 機能：新規 Person クリック
    '==================================================================================================
    Private Sub toolNewPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNewPerson.Click

        '対象タブを一番最初のタブにする。
        tabEdit.SelectedIndex = 0

        '新規作成
        NewPerson()
    End Sub

#End Region

#Region "人物(Peson) ””関数””ａｎｄ””処理””"

    '==================================================================================================
    ' 機能：Person の追加(New Person)
    '==================================================================================================
    Private Sub NewPerson()

        '新規追加
        MakeNewPerson(Nothing)

    End Sub

#End Region


End Class
