' A MaskedTextBox that implements impValidatable by exposing Text, ErrorMessage and CaptionText.
' Setting ErrorMessage also marks the control: a non-empty message paints the background bisque,
' and an empty one restores white. Pressing Enter moves focus to the next control, or to the
' previous one with Shift, unless EnterMove is False. Border and font are fixed in the constructor
' and hidden from the designer.
Imports System.ComponentModel

<ToolboxItem(True)>
Partial Public Class clsMaskedTextBoxBase
    Inherits System.Windows.Forms.MaskedTextBox
    Implements impValidatable
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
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
    Private Sub Key_Down(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter AndAlso _enterMove = True Then
            ' The top-level control must be a Form for this cast. The arguments are: forward only
            ' when Shift is not held, tab stops only, nested controls included, and wrapping at
            ' the ends. For example, Shift+Enter passes forward = False and moves back one
            ' control.
            CType(Me.TopLevelControl, Form).SelectNextControl(Me, e.Shift = False, True, True, True)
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
            ' Nothing and "" both count as having no error, so either one restores the white
            ' background.
            If String.IsNullOrEmpty(value) Then
                Me.BackColor = Color.White
            Else
                ' Any non-empty text, even a single space, marks the field as having an error.
                Me.BackColor = Color.Bisque
            End If
        End Set
    End Property
    ''' <summary>プロパティとして保有するラベル名</summary>
    Private _captionText As String = String.Empty
    ''' <summary>
    ''' The caption text is only stored here; this class does not read it itself.
    ''' </summary>
    Public Property CaptionText As String Implements impValidatable.CaptionText
        Get
            Return _captionText
        End Get
        Set(ByVal value As String)
            _captionText = value
        End Set
    End Property
    ''' <summary>「Enter」押下でフォーカス移動</summary>
    Private _enterMove As Boolean = True
    ''' <summary>
    ''' This is the one custom property the designer shows and saves; its default matches the
    ''' field's initial True.
    ''' </summary>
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
#End Region
#Region "共通プロパティ非表示"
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
    ''' <summary>
    ''' Hidden serialization keeps the constructor's 10.5 point font from being written to form
    ''' code.
    ''' </summary>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
        End Set
    End Property
#End Region
End Class
