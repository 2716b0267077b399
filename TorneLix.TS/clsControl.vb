' Static helpers for Windows Forms controls: collecting the descendants of a control, optionally
' filtered by type, scaling fonts throughout a control tree, and testing whether the screen
' showing a form is at most 800×600. The collection and scaling methods both walk each Controls
' collection recursively, descending into any child that has children of its own. The screen test
' reads only Screen bounds and shares no state with the other methods.
Option Explicit On
Option Strict On

''' <summary>
''' コントロール用ユーティリティクラス
''' </summary>
Public NotInheritable Class clsControl

#Region "コンストラクタ"
    ''' <summary>
    ''' The private constructor keeps the class from being instantiated; every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub
#End Region

#Region "共有関数"
    ''' <summary>
    ''' 再帰的に子コントロールを取得します。
    ''' </summary>
    ''' <param name="top">
    ''' 起点のフォームもしくはコントロールを指定します。
    ''' </param>
    ''' <returns>自身を含めた子コントロールのコレクション</returns>
    ''' <remarks>
    ''' 子コントロールがTabControl内にある場合は取得できません。
    ''' </remarks>
    Public Shared Function gfnGetAllControls(top As Control) As List(Of Control)
        ' Passes T = Control, so every descendant passes the type test and the result is the full
        ' tree below top.
        Return gfnGetControls(Of Control)(top)
    End Function

    ''' <summary>
    ''' 再帰的に子コントロールを取得します。
    ''' </summary>
    ''' <typeparam name="T">
    ''' コントロールの型を指定します。
    ''' </typeparam>
    ''' <param name="top">
    ''' 起点のフォームもしくはコントロールを指定します。
    ''' </param>
    ''' <returns>自身を含めた指定した型の子コントロールのコレクション</returns>
    ''' <remarks>
    ''' 子コントロールがTabControl内にある場合は取得できません。
    ''' </remarks>
    Public Shared Function gfnGetControls(Of T)(ByVal top As Control) As List(Of T)
        Dim list As New List(Of T)

        ' Iterating as Object lets the TypeOf check work for any T, including an interface or a
        ' type unrelated to Control.
        For Each c As Object In top.Controls
            If TypeOf c Is T Then
                list.Add(CType(c, T))
            End If

            ' Each child is added before its own descendants, so the list comes out in depth-first
            ' pre-order; only top.Controls and their descendants are visited, and top itself is
            ' not added by this loop.
            If TypeOf c Is Control AndAlso DirectCast(c, Control).HasChildren Then
                list.AddRange(gfnGetControls(Of T)(DirectCast(c, Control)))
            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' フォントサイズを再帰的に変更します。
    ''' </summary>
    ''' <param name="aobjContainer">コントロールコンテナ</param>
    ''' <param name="adblRatio">拡大/縮小率</param>
    Public Shared Sub gsbAdjustFontSize(ByVal aobjContainer As Control, ByVal adblRatio As Double)
        Dim objDataGridViewBase As clsDataGridViewBase

        ' Recursion runs before the current control's font is replaced, so deeper controls are
        ' scaled first. Example: a ratio of 1.5 turns a 9pt font into 13.5pt, and CSng narrows the
        ' Double product back to Single.
        For Each objControl As Control In aobjContainer.Controls
            If objControl.HasChildren = True Then
                gsbAdjustFontSize(objControl, adblRatio)
            End If

            objControl.Font = New Font(objControl.Font.Name, CSng(objControl.Font.Size * adblRatio), objControl.Font.Style)

            If TypeOf objControl Is clsDataGridViewBase Then
                objDataGridViewBase = DirectCast(objControl, clsDataGridViewBase)

                Dim objDefaultFont As Font = objDataGridViewBase.RowsDefaultCellStyle.Font
                Dim objTemplateFont As Font = objDataGridViewBase.RowTemplate.DefaultCellStyle.Font

                ' The grid-level defaults are scaled separately from the control's own font, so
                ' rows created later from RowTemplate also get the new size.
                objDataGridViewBase.RowsDefaultCellStyle.Font = New Font(objDefaultFont.Name, CSng(objDefaultFont.Size * adblRatio), objDefaultFont.Style)
                objDataGridViewBase.RowTemplate.DefaultCellStyle.Font = New Font(objTemplateFont.Name, CSng(objTemplateFont.Size * adblRatio), objTemplateFont.Style)

                If objDataGridViewBase.Rows.Count > 0 Then
                    Dim objNewRowsFont As Font = Nothing

                    ' The new row font is built once from the first row's style and then shared by
                    ' every row, so all existing rows end at the first row's scaled size and name.
                    For Each row As DataGridViewRow In objDataGridViewBase.Rows
                        If objNewRowsFont Is Nothing Then
                            objNewRowsFont = New Font(row.DefaultCellStyle.Font.Name, CSng(row.DefaultCellStyle.Font.Size * adblRatio), row.DefaultCellStyle.Font.Style)
                        End If

                        row.DefaultCellStyle.Font = objNewRowsFont
                    Next
                End If

                objDataGridViewBase = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' 画面サイズ幅がSVGA以下かをチェックする 
    ''' </summary>
    ''' <param name="frm">チェックする画面</param>
    ''' <returns>判断結果 true=幅がSVGA以下 false=幅がSVGAより上</returns>
    ''' <remarks>画面サイズがSVGA以下の場合、子画面はフォームタイトルを表示して、拡大された作りに画面作りを変えるため</remarks>
    Public Shared Function pfnIsDisplaySmallerThanSVGA(ByVal frm As Form) As Boolean
        Dim iHeight As Integer = 0
        Dim iWidth As Integer = 0
        ' True needs both limits at once; e.g. 800×600 gives True, but 1024×600 gives False.
        ' Screen.GetBounds(frm) measures the screen that contains the form.
        iHeight = Screen.GetBounds(frm).Height
        iWidth = Screen.GetBounds(frm).Width
        ' SVGA(800*600)以下の場合true
        If iHeight <= 600 AndAlso iWidth <= 800 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region
End Class
