Option Explicit On

<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class clsButtonBase
    Inherits System.Windows.Forms.Button
    Implements impCaptionText
    'クラス変数
#Region "   クラス変数"

    ''' <summary>
    ''' CaptionText
    ''' </summary>
    Private _captionText As String = String.Empty
    ''' <summary>
    ''' ViewTsushinIcon
    ''' </summary>
    Private _viewTsushinIcon As Boolean = False

#End Region

    '============================================================
    '   MODULE NAME : Public Sub New()
    '   DESCRIPTION : コンストラクタ
    '------------------------------------------------------------
    '   RETURN TYPE : N/A
    '   PARAMETER   : なし
    '============================================================
    Public Sub New()

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        ' Mono draws an overlaid caption in the client area less 4 px a side and leaves out a line that
        ' doesn't fit; its line of IPA Gothic is 1 px taller than Font.Height, so a 21 px button lost its
        ' caption. Beside an image (none but the communication icon) the caption box is the measured text.
        Me.TextImageRelation = TextImageRelation.ImageBeforeText

    End Sub

#Region "プロパティ"
    ''' <summary>
    ''' CaptionText プロパティ
    ''' </summary>
    Public Property CaptionText() As String Implements impCaptionText.CaptionText
        Get
            Return _captionText
        End Get
        Set(ByVal Value As String)
            _captionText = Value
        End Set
    End Property

    ''' <summary>
    ''' 通信中アイコンの表示有無を取得、設定します。
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ViewTsushinIcon() As Boolean
        Get
            Return _viewTsushinIcon
        End Get
        Set(ByVal value As Boolean)
            ' In design mode True only stores the flag and no icon resource is loaded.
            If value Then
                If Not Me.DesignMode Then
                    DisplayTsushinIcon()
                End If
            Else
                HideTsushinIcon()
            End If
            ' Stored after the image change, so if loading the icon throws, the flag keeps its
            ' previous value.
            _viewTsushinIcon = value
        End Set
    End Property

#End Region

#Region "メソッド"
    ''' <summary>
    ''' 通信中アイコンを表示します。
    ''' </summary>
    Public Sub DisplayTsushinIcon()
        ' A new bitmap is built from the resource on every call.
        Dim icon As New Bitmap((clsTSUtil.GetResourceByResourceName("icon_tsushin_hassei.gif")))
        Me.Image = icon
        ' Left alignment keeps the icon beside the caption instead of over it.
        Me.ImageAlign = ContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' 通信中アイコンを非表示にします。
    ''' </summary>
    Public Sub HideTsushinIcon()
        ' Only the image is cleared; ImageAlign stays as DisplayTsushinIcon left it.
        Me.Image = Nothing
    End Sub
#End Region
End Class
