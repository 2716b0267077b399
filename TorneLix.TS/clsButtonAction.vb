' A Windows Forms button built on clsButtonBase with a fixed appearance, whose caption is chosen
' by an ActionMode value. The constructor sets the colors, a bold font, an 88 × 30 size, the
' margins, and finally ActionMode. Setting ActionMode writes the caption from that value's label
' and turns the text purple for Back and Close. Most appearance properties pass straight through
' to the base button but are read-only in the property grid and hidden from designer
' serialization. As a result the designer can't store other values, and the constructor's values
' apply.
Imports System.ComponentModel

<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class clsButtonAction
    Inherits clsButtonBase

    '============================================================
    '   MODULE NAME : Public Sub New()
    '   DESCRIPTION : コンストラクタ
    '------------------------------------------------------------
    '   RETURN TYPE : N/A
    '   PARAMETER   : なし
    '============================================================
    Public Sub New()

        MyBase.New()
        ' この呼び出しは、デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.BackColor = System.Drawing.SystemColors.Control
        ' 10-point bold; the last argument is the GDI character set byte.
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        ' 88 × 30 px; Size and Margin are hidden from serialization below, so a value changed in
        ' the designer isn't written out.
        Me.Size = New System.Drawing.Size(88, 30)
        ' Set after ForeColor so the setter fills in Text and, for Back or Close, can still turn
        ' the text purple; Register keeps the blue set just above.
        Me.ActionMode = ActionMode.Register

        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)

    End Sub

    ''' <summary>
    ''' Backing value for ActionMode, written only by its setter.
    ''' </summary>
    Dim _actionMode As ActionMode

#Region " プロパティ"

    Public Property ActionMode() As ActionMode
        Get
            Return _actionMode
        End Get
        Set(ByVal value As ActionMode)
            ' Only Back and Close change the color; any other value leaves the current ForeColor
            ' as it is.
            If value = ActionMode.Back OrElse value = ActionMode.Close Then
                ForeColor = Color.Purple
            End If
            ' The caption is the label clsLabeledEnumAttribute gives for the value, so Text
            ' follows ActionMode rather than being typed in.
            Text = clsLabeledEnumAttribute.GetLabel(value)
            _actionMode = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only in the grid and hidden from serialization, so InitializeComponent stores no color
    ''' and the constructor's Control color applies.
    ''' </summary>
    <ComponentModel.DefaultValue(GetType(System.Drawing.SystemColors), "Control")>
    <System.ComponentModel.ReadOnlyAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get

        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Plain pass-through to the base Font, without the designer attributes the neighbouring
    ''' properties carry.
    ''' </summary>
    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    <System.ComponentModel.ReadOnlyAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get

        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property

    <System.ComponentModel.ReadOnlyAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(value As System.Drawing.Size)
            MyBase.Size = value
        End Set
    End Property

    <System.ComponentModel.ReadOnlyAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    <System.ComponentModel.ReadOnlyAttribute(True)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Margin As Windows.Forms.Padding
        Get
            Return MyBase.Margin
        End Get

        Set(value As System.Windows.Forms.Padding)
            MyBase.Margin = value
        End Set
    End Property
#End Region

End Class
