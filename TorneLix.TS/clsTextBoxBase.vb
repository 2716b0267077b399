' A TextBox that implements impValidatable (Text, ErrorMessage and CaptionText) the same way as
' the masked base. On the first focus entry it creates a clsFurigana bound to itself; Furigana
' reads from that object and returns empty until then. Each focus entry selects all text. The
' Enter key moves focus forward, or backward with Shift, unless EnterMove is False. TextChanged
' removes CR-LF pairs so the text stays on one line.
Imports System.ComponentModel
<ToolboxItem(True)>
Partial Public Class clsTextBoxBase
    Inherits System.Windows.Forms.TextBox
    Implements impValidatable
#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
    End Sub
#End Region
#Region "フリガナ"
    ''' <summary>フリガナオブジェクト格納エリア</summary>
    Private _clsFurigana As clsFurigana
    Private Sub clsTextBoxBase_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        '遷移時にフリガナオブジェクトなければ作成する（遅延作成）
        If Me._clsFurigana Is Nothing Then
            Me._clsFurigana = New clsFurigana(Me)
        End If
        ' Selecting everything on entry means the first keystroke replaces the old value.
        Me.SelectAll()
    End Sub
#End Region
    Private Sub clsTextBoxBase_TextChanged(sender As Object, e As System.EventArgs) Handles Me.TextChanged
        ' Only complete CR-LF pairs are removed. For example, "AB" & vbCrLf & "C" becomes "ABC",
        ' while a lone CR or LF stays.
        If (Me.Text.Length > 0) Then
            Me.Text = Me.Text.Replace(vbCrLf, "")
        End If
    End Sub
#Region "テキストプロパティの手動定義"
    <DefaultValue("")>
    <Browsable(False)> Public Shadows Property Text() As String Implements impValidatable.Text
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
#End Region
#Region "コントロール共通のイベント"
    Private Sub Key_Press(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' In a multiline box Enter would otherwise insert a line break. Marking the CR key press
        ' handled stops that, and KeyDown moves focus instead. With EnterMove off, the line break
        ' is inserted but then removed by the TextChanged handler.
        If (MyBase.Multiline AndAlso e.KeyChar = ControlChars.Cr AndAlso _enterMove = True) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Key_Down(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If TypeOf (sender) Is Control Then
            If (e.KeyCode = Keys.Return AndAlso _enterMove = True) Then
                ' The top-level control must be a Form. Shift+Enter passes forward = False and
                ' moves to the previous tab stop, wrapping at either end.
                CType(Me.TopLevelControl, Form).SelectNextControl(Me, e.Shift = False, True, True, True)
            End If
        End If
    End Sub
#End Region
#Region "コントロール共通のプロパティ"
    Private _errorMessage As String = ""
    <DefaultValue("")>
    <Browsable(False)> Public Property ErrorMessage As String Implements impValidatable.ErrorMessage
        Get
            Return _errorMessage
        End Get
        Set(ByVal value As String)
            _errorMessage = value
            ' Nothing and "" both give white; any other text gives bisque.
            If String.IsNullOrEmpty(value) Then
                Me.BackColor = Color.White
            Else
                Me.BackColor = Color.Bisque
            End If
        End Set
    End Property
    ''' <summary>プロパティとして保有するラベル名</summary>
    Private _captionText As String = String.Empty
    Public Property CaptionText As String Implements impValidatable.CaptionText
        Get
            Return _captionText
        End Get
        Set(ByVal value As String)
            _captionText = value
        End Set
    End Property
#End Region
#Region "独自プロパティ"
    ''' <summary>「Enter」押下でフォーカス移動</summary>
    Private _enterMove As Boolean = True
    <DefaultValue(GetType(Boolean), "True")>
    <Category("CUSTOM PROPERTY")>
    <Description("「Enter」押下で次のコントロールへの遷移の有無を設定します。(TRUE:遷移する / FALSE:遷移しない)")>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property EnterMove As Boolean
        Get
            Return _enterMove
        End Get
        Set(ByVal value As Boolean)
            _enterMove = value
        End Set
    End Property
    <Category("CUSTOM PROPERTY")>
    <Description("現在入力している文字列のフリガナを取得します。")>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Furigana As String
        Get
            ' Before the control first gets focus no clsFurigana exists, so this returns an empty
            ' string.
            If Me._clsFurigana Is Nothing Then Return String.Empty
            Return Me._clsFurigana.Furigana
        End Get
    End Property
#End Region
#Region "共通プロパティ無効化"
    ''' <summary>
    ''' BorderStyle and Font are hidden from serialization so the constructor's values are what each
    ''' instance uses.
    ''' </summary>
    <DefaultValue(GetType(System.Windows.Forms.BorderStyle), "FixedSingle")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows Property BorderStyle As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
        End Set
    End Property
#End Region
End Class
