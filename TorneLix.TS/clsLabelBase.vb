' A Label with a fixed single border, centered text, a height of 21 and TabIndex 0. BorderStyle
' and TabIndex are hidden from designer serialization, so the constructor values stay in effect.
' AutoSize is forced off on the design surface. Font and TextAlign pass straight to the base and
' stay editable.
Imports System.ComponentModel
<ToolboxItem(True)>
Public Partial Class clsLabelBase
    Inherits System.Windows.Forms.Label
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.TextAlign = ContentAlignment.MiddleCenter
        Me.TabIndex = 0
        ' Height only holds while AutoSize is off; otherwise the label resizes to fit its text.
        Me.Height = 21
    End Sub
#Region "プロパティ関連"
    <DefaultValue(GetType(System.Windows.Forms.BorderStyle), "FixedSingle")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property BorderStyle() As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike BorderStyle, these overrides carry no attributes, so they stay editable in the
    ''' designer.
    ''' </summary>
    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
        End Set
    End Property
    Public Overrides Property TextAlign As ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            MyBase.TextAlign = value
        End Set
    End Property
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property AutoSize As Boolean
        Get
            Return MyBase.AutoSize
        End Get
        Set(ByVal value As Boolean)
            ' DesignMode is true only once the control is sited on a design surface. There, any
            ' value is replaced by False so the fixed height is kept; at run time the value passes
            ' through unchanged.
            If MyBase.DesignMode Then
                MyBase.AutoSize = False
            Else
                MyBase.AutoSize = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The default of 0 matches the constructor, so the designer treats the value as unchanged.
    ''' </summary>
    <DefaultValue(0)>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TabIndex As Integer
        Get
            Return MyBase.TabIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.TabIndex = value
        End Set
    End Property
#End Region
End Class
