' A compact action button whose caption and text color follow an ActionMode value. The constructor
' fixes color, font, size and margin, then assigns ActionMode = Register, which writes the caption
' through clsLabeledEnumAttribute.GetLabel. The appearance properties are re-declared so the
' designer shows them read-only and never serializes them, so every instance keeps the constructor
' values. Callers change the button by setting ActionMode rather than Text.
Imports System.ComponentModel
<ToolboxItem(True)>
Partial Public Class clsButtonActionSmall
    Inherits clsButtonBase
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.BackColor = SystemColors.Control
        Me.Font = New Font("ＭＳ ゴシック", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
        ' Blue is set before ActionMode so that the ActionMode setter can still replace it with
        ' purple.
        Me.ForeColor = Color.Blue
        Me.Size = New Size(88, 25)
        ' Assigning the property instead of the field runs the setter, so the initial caption is
        ' set here too.
        Me.ActionMode = ActionMode.Register
        Me.Margin = New Padding(5, 5, 5, 0)

    End Sub
    Private _actionMode As ActionMode
    Public Property ActionMode As ActionMode
        Get
            Return _actionMode
        End Get
        Set(value As ActionMode)
            ' Only Back and Close change the color. For example, setting Close gives purple text
            ' and Close's label, while Register leaves ForeColor unchanged.
            If value = ActionMode.Back OrElse value = ActionMode.Close Then
                Me.ForeColor = Color.Purple
            End If
            ' The caption always comes from the enum label, which is why Text is hidden from the
            ' designer.
            Me.Text = clsLabeledEnumAttribute.GetLabel(value)
            _actionMode = value
        End Set
    End Property
#Region "非表示"
    ''' <summary>
    ''' Hidden serialization keeps the designer from writing BackColor to form code, so the
    ''' constructor's Control value is the one used.
    ''' </summary>
    <DefaultValue(GetType(System.Drawing.SystemColors), "Control")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overrides Property BackColor As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property
    <DefaultValue(GetType(System.Drawing.SystemColors), "Control")>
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
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overrides Property ForeColor As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.ForeColor = value
        End Set
    End Property
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            MyBase.Size = value
        End Set
    End Property
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows Property Margin As System.Windows.Forms.Padding
        Get
            Return MyBase.Margin
        End Get
        Set(ByVal value As System.Windows.Forms.Padding)
            MyBase.Margin = value
        End Set
    End Property
#End Region
End Class
