' A display-only TextBox. The constructor makes it read-only with a single border, a white
' background and a 10.5 point font. ReadOnly, BorderStyle, Font and BackColor are shown read-only
' in the designer and not serialized, so these settings cannot be changed from form code made by
' the designer.
Imports System.ComponentModel
<ToolboxItem(True)>
Partial Public Class clsTextBoxReadOnly
    Inherits System.Windows.Forms.TextBox
#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.ReadOnly = True
        ' A read-only TextBox otherwise draws a gray control background; an explicit BackColor
        ' overrides that.
        Me.BackColor = Color.White
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.5!)
    End Sub
#End Region
#Region "非表示"
    ''' <summary>読取専用に設定（true）</summary>
    <DefaultValue(True)>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property [ReadOnly] As Boolean
        Get
            ' Overloads with the same signature hides the base ReadOnly for callers that use this
            ' type, while reads and writes still go to the base value.
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            MyBase.ReadOnly = value
        End Set
    End Property
    <DefaultValue(GetType(System.Windows.Forms.BorderStyle), "FixedSingle")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BorderStyle As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property
    ''' <summary>フォント サイズ指定</summary>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overrides Property Font As System.Drawing.Font
        Get
            ' Font is declared Overrides, so the constructor's font applies even through a plain
            ' TextBox reference.
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
        End Set
    End Property
    ''' <summary>BackColor設定</summary>
    <DefaultValue(GetType(System.Drawing.SystemColors), "Control")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property BackColor As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Hidden serialization keeps the designer from writing a BackColor, so the white set
            ' in the constructor stays.
            MyBase.BackColor = value
        End Set
    End Property
#End Region
End Class
