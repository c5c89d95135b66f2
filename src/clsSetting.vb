''' <summary>
''' Application settings for the base view, person drawing and HTML output. DeepCopy is member-wise
''' only, so the copy shares its clsRGB, clsPen and clsFont objects with the original, and changing
''' one through the copy changes both.
''' </summary>
Public Class clsSetting
    Implements ICloneable

    Public Base_MainBackColor As New clsRGB
    Public Base_LinePercent As Boolean
    Public Base_AutoSaveInterval As Integer '[分]
    Public Base_DispGrid As Boolean
    Public Base_NotSnapToGrid As Boolean
    Public Base_AutoSpouse As Boolean
    Public Base_DrawFloat As Boolean
    Public Base_RelativePath As String
    Public Base_AdjustmentSpac As String
    Public Person_BackColor As New clsRGB
    ''' <summary>
    ''' Unlike the colour and pen fields, the two font fields are not created here and stay Nothing
    ''' until assigned.
    ''' </summary>
    Public Person_MainFont As clsFont
    Public Person_PersonNonWakuExp As Boolean
    Public Person_SpousePen As New clsPen
    Public Person_DadMamPen As New clsPen
    Public Person_LineKind As Integer
    Public Person_DefPicPath As String
    Public Person_DefDispSize As Integer
    Public Person_DispItems As String
    Public Person_Font As clsFont
    Public Person_NonWakuExp As Boolean
    Public Parson_Frame As String

    ''' <summary>
    ''' Exposed read-only through DefalutFrameFileName.
    ''' </summary>
    Private Const _DefalutFrameFileName = "_Default.frame"
    '■HTML出力■
    Public CT_PersonFormat As String

    Public Function DeepCopy() As clsSetting
        Return Me.Clone
    End Function

    Public ReadOnly Property DefalutFrameFileName As String
        Get
            Return _DefalutFrameFileName
        End Get
    End Property

    Private Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

End Class
