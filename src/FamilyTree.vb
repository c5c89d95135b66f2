' Declares the controls and working state of the family tree editing form. It starts with the
' menu, toolbar and context-menu items, buttons, image lists and print components. Then come
' fields for the open file, the drawing area's size and scale, the selected person, family and
' relation, and arrays of on-screen objects for each. A set of copy fields mirrors the
' drawing-area values and the person, family and relation arrays field for field. Boolean flags,
' print settings and pens follow, and three WithEvents cache fields take the events of whichever
' person, family or relation control is assigned to them.
#Region "Imports"
Imports System.Drawing.Drawing2D
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field here is declared WithEvents, so any method in the class can attach to
    ''' its events with a Handles clause. Being Friend, each is also reachable from other code in
    ''' the same assembly.
    ''' </summary>
    Friend WithEvents lblRelationMemo As System.Windows.Forms.Label
    Friend WithEvents txtRelationMemo As System.Windows.Forms.TextBox
    Friend WithEvents lblFamilyForeColor As System.Windows.Forms.Label
    Friend WithEvents btnFamilyForeColor As System.Windows.Forms.Button
    Friend WithEvents lblFamilyBackColor As System.Windows.Forms.Label
    Friend WithEvents btnFamilyBackColor As System.Windows.Forms.Button
    Friend WithEvents btnDelPerson As System.Windows.Forms.Button
    Friend WithEvents btnDelFamily As System.Windows.Forms.Button
    Friend WithEvents btnDelRelation As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' PrintPage and the other printing events are raised on this PrintDocument; the preview dialog
    ''' declared below shows pages only once it is given a document to render.
    ''' </summary>
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents toolNewFamilyTree As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuNewFamilyTree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddSaveFamilyTree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddSpaceLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddSpaceUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMap As System.Windows.Forms.Button
    Friend WithEvents toolPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnID As System.Windows.Forms.Button
    Friend WithEvents btnFamilyID As System.Windows.Forms.Button
    Friend WithEvents btnRelationID As System.Windows.Forms.Button
    Friend WithEvents btnRilationSelect As System.Windows.Forms.Button
    Friend WithEvents btnFamilySelect As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolNewFamily As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolNewRelation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNewFamily As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelFamily As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNewRelation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelRelation As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' WorkImage and GridImage are separate ImageList components, so each holds its own image
    ''' collection and its own image size setting.
    ''' </summary>
    Friend WithEvents WorkImage As System.Windows.Forms.ImageList
    Friend WithEvents cmnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuNewPerson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuNewFamily As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuNewRelation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuAddSpaceUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAddSpaceLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPublicWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddBackGround As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearBackGround As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolAddBackGround As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuAddBackGround As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuClearBackGround As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDispBackGround As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkUnknownBirthDay As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuSelectClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridImage As System.Windows.Forms.ImageList
    Friend WithEvents mnuAdjustmentSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAdjustmentSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tooldownPublic As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tooldownPublicUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tooldownPublicWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tooldownPublicOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolDrawPer As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolLabelDrawPer As System.Windows.Forms.ToolStripLabel

#Region "メンバー"
    ''' <summary>
    ''' Public, so code outside the form can set it; as a Boolean field it is False until something
    ''' assigns it.
    ''' </summary>
    Public FreeEdition As Boolean
    Private License As Boolean
    ''' <summary>
    ''' The vocabulary object is created by a field initializer, which runs inside the form's
    ''' constructor right after the base constructor call. It therefore exists before any later
    ''' constructor code runs.
    ''' </summary>
    Private Word As New clsVocabulary

    ''' <summary>
    ''' Starts as Nothing, not an empty string, until a path is stored.
    ''' </summary>
    Private NowOpenFile As String
    Private nFrameX As Integer                  '作図領域Ｘ
    Private nFrameY As Integer                  '作図領域Ｙ
    Private sPublicNo As String                 '公開所ID
    ''' <summary>
    ''' Initialised to 1, so drawing starts at unscaled size. Its copy counterpart fCopyDrawPer has
    ''' no initializer and starts at 0.
    ''' </summary>
    Private fDrawPer As Single = 1             '作図倍率

    ''' <summary>
    ''' The three selection fields start as Nothing; the person, family and relation selections are
    ''' held in separate fields.
    ''' </summary>
    Private xNowPerson As clsPerson             '個人選択
    ''' <summary>
    ''' The drawing-object arrays are declared without bounds, so each is Nothing until ReDim gives
    ''' it a size. Calling UBound on one before that throws, rather than returning -1.
    ''' </summary>
    Private objPerson() As ctrlPerson           '個人データ描画オブジェクト

    Private xNowFamily As clsFamily             '家族選択
    Private objFamily() As Label                '家族データ描画オブジェクト/枠を作図するための空ラベル
    Private objFamilyPic() As PictureBox        '家族データ描画オブジェクト/画像
    ''' <summary>
    ''' Holds several selected family IDs in one comma-separated string; for example, "4,9" splits
    ''' on the comma into the two IDs 4 and 9.
    ''' </summary>
    Private sFamilyMultiSelect As String        '家族選択[複数](,区切りID)
    Private bNotMouseUpSelect As Boolean        'マウスアップイベント後の再描画時に、選択されているオブジェクトの選択を維持する。

    Private xNowRelation As clsRelation         '関連選択
    Private objRelation() As Label              '関連データ描画オブジェクト/枠を作図するための空ラベル
    Private objRelationPic() As PictureBox        '関連データ描画オブジェクト/画像
    Private sRelationMultiSelect As String      '関連選択[複数](,区切りID)

    ''' <summary>
    ''' From here down, each copy field matches a live field above with the same meaning, from frame
    ''' size and public ID to the person, family and relation arrays. Keep the two sets in step when
    ''' either changes.
    ''' </summary>
    Private nCopyFrameX As Integer                  '[コピー用]作図領域Ｘ
    Private nCopyFrameY As Integer                  '[コピー用]作図領域Ｙ
    Private sCopyPublicNo As String                 '[コピー用]公開所ID
    Private sCopyBackGroundPic As String            '[コピー用]背景画
    Private fCopyDrawPer As Single                 '[コピー用]作図倍率

    ''' <summary>
    ''' Like the live drawing arrays, these copy arrays are Nothing until sized.
    ''' </summary>
    Private xCopyPerson() As clsPerson              '[コピー用]個人情報[可変]
    Private xCopyFamily() As clsFamily              '[コピー用]家族情報
    Private xCopyRelation() As clsRelation          '[コピー用]関連情報

    ''' <summary>
    ''' Both flags start False, so redrawing is not held back and no copy is in progress until one
    ''' is set.
    ''' </summary>
    Private bNotUpdateFlag As Boolean        '画面の再描画を抑制するための抑制フラグ
    Private bCopyProcFlag As Boolean         '[コピー用]クラスへのコピー中フラグ

    Private xSetting As clsSetting           'アプリケーション環境設定

    ''' <summary>
    ''' The three print flags start False and PrintFamilyID starts at 0 until set.
    ''' </summary>
    Private PrintPersonFlag As Boolean
    Private PrintFamilyFlag As Boolean
    Private PrintRelationFlag As Boolean
    Private PrintFamilyID As Integer

    ''' <summary>
    ''' Each pen starts as Nothing. System.Drawing.Pen holds a GDI+ object and implements
    ''' IDisposable, so replacing one leaves the old instance for whoever owns it to dispose.
    ''' </summary>
    Private PersonSpousePen As System.Drawing.Pen
    Private PersonDadMamPen As System.Drawing.Pen
    Private FamilyFramePen As System.Drawing.Pen
    Private RelationPen1 As System.Drawing.Pen
    Private RelationPen2 As System.Drawing.Pen
    Private RelationPen3 As System.Drawing.Pen
    Private RelationPen4 As System.Drawing.Pen
    Private RelationPen5 As System.Drawing.Pen
#End Region

#Region "画面用キャッシュイベント"
    ''' <summary>
    ''' Assigning a control to a WithEvents field detaches the handlers from the control it held
    ''' before and attaches them to the new one. Assigning Nothing detaches them entirely, so one
    ''' set of handlers serves whichever object is current.
    ''' </summary>
    Private WithEvents evtPerson As ctrlPerson   '選択されている個人ラベルのイベント用関数
    Private WithEvents evtFamily As Label        '選択されている家族ラベルのイベント用関数
    Private WithEvents evtRelation As Label      '選択されている関連ラベルのイベント用関数
#End Region

#Region "領域選択用キャッシュ変数"
    ''' <summary>
    ''' Declared Long while mouse coordinates arrive as Integer; the values widen implicitly on
    ''' assignment, so no cast is needed when storing the starting point.
    ''' </summary>
    Private StartMouseDownX As Long
    Private StartMouseDownY As Long
#End Region

    ''' <summary>
    ''' Kept as a String, so any date or time it holds is text rather than a DateTime value, and it
    ''' is Nothing until assigned.
    ''' </summary>
    Private StaticDateTime As String

End Class
