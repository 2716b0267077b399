<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class clsButtonMenu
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
    End Sub

#Region "プロパティ"
    ''' <summary>
    ''' メニューモードを取得、設定する。
    ''' </summary>
    ''' <remarks>メニューモードを取得、設定する。</remarks>
    Public Property MenuMode() As MenuMode
        Get
            Return _menuMode
        End Get
        Set(ByVal value As MenuMode)
            ' Only stored; unlike ActionMode on the action button, setting this changes neither
            ' the caption nor the colours.
            _menuMode = value
        End Set
    End Property
    Dim _menuMode As MenuMode
#End Region

End Class
