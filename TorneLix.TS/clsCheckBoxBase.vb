' A CheckBox base whose only change is to Font, which passes through to the base control but is
' read-only and hidden from designer serialization.
Imports System.ComponentModel

Partial Public Class clsCheckBoxBase
    Inherits System.Windows.Forms.CheckBox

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
     End Sub

#Region " プロパティ"

    ''' <summary>
    ''' With serialization hidden, a font picked for an instance in the designer isn't written out,
    ''' so the control keeps the font it has at run time.
    ''' </summary>
    <System.ComponentModel.ReadOnlyAttribute(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
        End Set
    End Property

#End Region

End Class
