' A postal-code box built on clsMaskedTextBoxBase. It disables the IME, applies the fixed mask
' "000-0000" and centers the text. Mask, ImeMode and TextAlign are shown read-only and are not
' serialized, so every instance keeps these settings.
Imports System.ComponentModel
<ToolboxItem(True)>
Partial Public Class clsMaskedTextBoxYubin
    Inherits clsMaskedTextBoxBase
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Disabling the IME keeps input as direct keystrokes, matching the digits-only mask.
        Me.ImeMode = Windows.Forms.ImeMode.Disable
        ' In the mask, '0' is a required digit and '-' is a literal, so the user types seven
        ' digits and sees them split 3-4.
        Me.Mask = "000-0000"
        Me.TextAlign = HorizontalAlignment.Center
    End Sub
    <DefaultValue(GetType(System.Windows.Forms.ImeMode), "Disable")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ImeMode() As Windows.Forms.ImeMode
        Get
            Return MyBase.ImeMode
        End Get
        Set(ByVal value As Windows.Forms.ImeMode)
            MyBase.ImeMode = value

        End Set
    End Property
    <DefaultValue("000-0000")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Mask() As String
        Get
            Return MyBase.Mask
        End Get
        Set(ByVal value As String)
            ' Hidden serialization means form code never overrides the mask set in the
            ' constructor.
            MyBase.Mask = value
        End Set
    End Property
    <DefaultValue(GetType(System.Windows.Forms.HorizontalAlignment), "Center")>
    <System.ComponentModel.ReadOnly(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TextAlign() As HorizontalAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            MyBase.TextAlign = value
        End Set
    End Property
End Class
