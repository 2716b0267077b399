' Binds four path-selection controls to a single stored row of four paths, and switches them
' between folder and file modes. gsbReadSetting fills the dataset and gfnWriteSetting replaces it
' with the controls' paths. gsbSettingFolderForm and gsbSettingTorikomiSoshinForm read that row
' back into the controls, and gfnValidateSelectedPath checks the checked controls before use. The
' folder form copies the row by column position. The import/send form picks a data type per
' control from the kubun value and chooses a column by information kind, so the gsbReadSetting
' call must come before either one.
Option Strict On
Option Explicit On
Option Infer Off

'''-----------------------------------------------------------------------------
''' <summary>
'''   選択パスコンポーネントクラス</summary>
'''-----------------------------------------------------------------------------
Partial Public Class clsSelectWorkPath

  ' コントロールを一つのリストにまとめる
  Private pSelectPathControlList As New List(Of clsSelectPath)
  ' 現在のパス選択情報の処理区分を保持する
  Private pstrCurrentJigyoshoKubun As String = String.Empty

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' 	コンストラクタ
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Sub New()

    InitializeComponent()

    ' コントロールを一つのリストに格納する
    pSelectPathControlList.Add(ClsSelectPath1)
    ' The list order (control 1 to 4) is the order that position-based loops rely on, such as the
    ' column index in gsbSettingFolderForm.
    pSelectPathControlList.Add(ClsSelectPath2)
    pSelectPathControlList.Add(ClsSelectPath3)
    pSelectPathControlList.Add(ClsSelectPath4)

  End Sub

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' 	初期化処理を行う
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Sub gsbInit()
    ' Clearing the cached kubun makes the next gsbSettingTorikomiSoshinForm call rebuild the
    ' controls even if the same kubun is passed again.
    pstrCurrentJigyoshoKubun = String.Empty
  End Sub
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  '''   パス情報を取得し、データセットに格納する。 </summary>
  '''-----------------------------------------------------------------------------
  Public Sub gsbReadSetting()
    Me.PathInfoTableAdapter.Fill(Me.DstSetting.PathInfo)
  End Sub

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  '''   現在の設定をコンフィグに設定する。 </summary>
  ''' <returns>
  '''   True:成功　False:失敗 </returns>
  '''-----------------------------------------------------------------------------
  Public Function gfnWriteSetting() As Boolean
    Dim blnRestult As Boolean = False
    ' The table is cleared first so it holds exactly one row, the one added below.
    Me.DstSetting.PathInfo.Clear()

    Me.DstSetting.PathInfo.AddPathInfoRow(Me.ClsSelectPath1.Path, Me.ClsSelectPath2.Path, Me.ClsSelectPath3.Path, Me.ClsSelectPath4.Path)

    ' Update returns the number of rows written, so only the single added row being saved counts
    ' as success.
    If Me.PathInfoTableAdapter.Update(Me.DstSetting.PathInfo) = 1 Then
      blnRestult = True
    Else
      blnRestult = False
    End If

    For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
      ' Change flags are reset even when the save fails, so ExistsChangeData reads False
      ' afterwards in both cases.
      ctlSelectPath.ExistsChangeData = False
    Next

    Return blnRestult
  End Function

  ''' <summary>
  ''' 選択パス情報を検証する
  ''' </summary>
  ''' <returns></returns>
  Public Function gfnValidateSelectedPath(Optional ByVal shiftJisCheck As Boolean = True) As Boolean
    ' チェックされているのにパスが空なら警告とする
    For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
      ' A checked control with an empty path fails at once, and the caller gets False with focus
      ' on that box. Unchecked controls with a path are still validated below.
      If ctlSelectPath.Checked AndAlso String.IsNullOrEmpty(ctlSelectPath.Path) Then
        clsMessageBox.gfnShowErrorMessage(ErrorMessage._3031Error, ctlSelectPath.FileTitle)
        ctlSelectPath.FocusToTextBox()
        Return False
      ElseIf Not String.IsNullOrEmpty(ctlSelectPath.Path) Then
        '選択パスの存在チェックを行う
        If Me.SelectPathMode = SelectPathMode.Folder Then
          'フォルダの存在チェック
          If Not clsFile.gfnFolderExists(ctlSelectPath.Path, "情報") Then
            ' This applies to every non-empty path in folder mode, whether or not its control is
            ' checked.
            clsMessageBox.gfnShowErrorMessage(ErrorMessage._3008Error, clsLabeledEnumAttribute.GetLabel(Me.SelectPathMode))
            ctlSelectPath.FocusToTextBox()
            Return False
          End If
        Else
          If Me.SelectPathMode = SelectPathMode.File Then
            If Not clsFile.gfnFileExists(ctlSelectPath.Path, "情報") Then
              clsMessageBox.gfnShowErrorMessage(ErrorMessage._3008Error, clsLabeledEnumAttribute.GetLabel(Me.SelectPathMode))
              ctlSelectPath.FocusToTextBox()
              Return False
            End If

            ' The Shift-JIS check and the priority check below run only in file mode and only when
            ' shiftJisCheck is True.
            If shiftJisCheck AndAlso Not clsCsv.gfnIsSiftJIS(ctlSelectPath.Path) Then
              clsMessageBox.gfnShowErrorMessage(ErrorMessage._3019Error)
              ctlSelectPath.FocusToTextBox()
              Return False
            End If

            ' Holding the Shift key while this runs skips the clsValidatePriority file check. The
            ' Shift-JIS check above still applies.
            If shiftJisCheck AndAlso (Control.ModifierKeys And Keys.Shift) <> Keys.Shift AndAlso Not New clsValidatePriority(ctlSelectPath.Path).gfnValidateFile() Then
              clsMessageBox.gfnShowErrorMessage(ErrorMessage._3020Error)
              ctlSelectPath.FocusToTextBox()
              Return False
            End If
          End If
        End If
      End If
    Next

    ' Reached only when no control failed a check, including the case where every path is empty
    ' and unchecked.
    Return True
  End Function

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  '''   フォームの設定に応じた表示を行う。</summary>
  '''-----------------------------------------------------------------------------
  Public Sub gsbSettingFolderForm()

    ' With exactly one stored row, each control takes the column at its list position and is
    ' checked only if that value is non-empty. Otherwise every control is blanked.
    If Me.DstSetting.PathInfo.Rows.Count = 1 Then
      Dim intIndex As Integer = 0
      For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
        ' Columns are read by index 0 to 3, which matches the order AddPathInfoRow is given in
        ' gfnWriteSetting.
        ctlSelectPath.Path = Me.DstSetting.PathInfo(0)(intIndex).ToString
        ctlSelectPath.Checked = Not String.IsNullOrEmpty(ctlSelectPath.Path)
        intIndex += 1
      Next
    Else
      For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
        ctlSelectPath.Path = String.Empty
        ctlSelectPath.Checked = False
      Next
    End If

    ' Titles are set after the paths on every call, whatever the row count.
    Me.ClsSelectPath1.FileTitle = "請求書・明細書情報"
    Me.ClsSelectPath2.FileTitle = "相談支援・利用計画情報"
    Me.ClsSelectPath3.FileTitle = clsLabeledEnumAttribute.GetLabel(DataType.J41)
    Me.ClsSelectPath4.FileTitle = clsLabeledEnumAttribute.GetLabel(DataType.J61)

  End Sub

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' 選択パスリストの設定を行う「取込み」「送信」メニューで使用する
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Public Sub gsbSettingTorikomiSoshinForm(Optional ByVal astrJigyoshoKubun As String = "0")

    ' The controls are rebuilt only when the kubun differs from the last one applied. On the first
    ' call the cached value is empty, so the default "0" also triggers a rebuild.
    If Not astrJigyoshoKubun.Equals(pstrCurrentJigyoshoKubun) Then
      ' 書き換えを行う
      pstrCurrentJigyoshoKubun = astrJigyoshoKubun

      ' Every title, path and check is wiped first, so controls that get no data type below stay
      ' empty.
      For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
        ctlSelectPath.FileTitle = String.Empty
        ctlSelectPath.Path = String.Empty
        ctlSelectPath.Checked = False
      Next

      ' Kubun values outside "1" to "8" match no case, which leaves all four controls without a
      ' title and disabled.
      Select Case astrJigyoshoKubun
        Case "1", "2"
          ' Both "1" and "2" pass "1" as the kubun to the controls.
          SetSelectPath("1", DataType.J11, DataType.J41, DataType.J61)

        Case "3"
          SetSelectPath(astrJigyoshoKubun, DataType.J11, DataType.J31, DataType.J41, DataType.J61)

        Case "4"
          SetSelectPath(astrJigyoshoKubun, DataType.J21, DataType.J31, DataType.J41, DataType.J61)

        Case "5"
          SetSelectPath(astrJigyoshoKubun, DataType.K11, DataType.K41, DataType.K61)

        Case "6"
          ' Only control 1 receives a data type, and controls 2 to 4 stay blank.
          SetSelectPath(astrJigyoshoKubun, DataType.L11)

        Case "7"
          SetSelectPath(astrJigyoshoKubun, DataType.K31, DataType.K41)

        Case "8"
          SetSelectPath(astrJigyoshoKubun, DataType.K21, DataType.K31, DataType.K41, DataType.K61)

      End Select

      ' パス情報が1件でない場合、選択パスコンポーネントリストをクリアする
      If Me.DstSetting.PathInfo.Rows.Count <> 1 Then
        ' Without exactly one stored row, the paths set by SetSelectPath are cleared, and the
        ' controls keep only their titles.
        For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
          ctlSelectPath.Path = String.Empty
          ctlSelectPath.Checked = False
        Next
      End If

      ' Checked follows whether a path is present, and only controls that received a title are
      ' enabled. For example, kubun "6" enables control 1 alone.
      For Each ctlSelectPath As clsSelectPath In pSelectPathControlList
        ctlSelectPath.Checked = Not String.IsNullOrEmpty(ctlSelectPath.Path)
        ctlSelectPath.Enabled = Not String.IsNullOrEmpty(ctlSelectPath.FileTitle)
        If String.IsNullOrEmpty(ctlSelectPath.FileTitle) Then
          ' Untitled controls get a single space rather than an empty title.
          ctlSelectPath.FileTitle = " "
        End If
      Next
    End If
  End Sub
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' 選択パスのコントロールに対して、データタイプ、パス情報を設定する。
  ''' </summary>
  ''' <param name="jigyoshoKubun"></param>
  ''' <param name="dataTypes"></param>
  ''' -----------------------------------------------------------------------------
  Private Sub SetSelectPath(ByVal jigyoshoKubun As String, ByVal ParamArray dataTypes() As DataType)
    ' Data types fill the controls in order, and any control beyond the array length is left
    ' untouched.
    Dim intDataTypeCount As Integer = dataTypes.Length
    If intDataTypeCount >= 1 Then
      Me.ClsSelectPath1.SetDataTypeByJigyoshoKubun(dataTypes(0), jigyoshoKubun)
      ' The path comes from the column chosen by the data type's information kind, not from this
      ' control's position. So under kubun "4", control 1 shows whatever column J21's kind maps
      ' to.
      Me.ClsSelectPath1.Path = Me.GetDataShubetsuByDataType(dataTypes(0))
    End If

    If intDataTypeCount >= 2 Then
      Me.ClsSelectPath2.SetDataTypeByJigyoshoKubun(dataTypes(1), jigyoshoKubun)
      Me.ClsSelectPath2.Path = Me.GetDataShubetsuByDataType(dataTypes(1))
    End If

    If intDataTypeCount >= 3 Then
      Me.ClsSelectPath3.SetDataTypeByJigyoshoKubun(dataTypes(2), jigyoshoKubun)
      Me.ClsSelectPath3.Path = Me.GetDataShubetsuByDataType(dataTypes(2))
    End If

    If intDataTypeCount >= 4 Then
      Me.ClsSelectPath4.SetDataTypeByJigyoshoKubun(dataTypes(3), jigyoshoKubun)
      Me.ClsSelectPath4.Path = Me.GetDataShubetsuByDataType(dataTypes(3))
    End If

  End Sub

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' データ種別（データセット）の値を取得する
  ''' </summary>
  ''' <param name="targetDataType"></param>
  ''' <returns></returns>
  ''' -----------------------------------------------------------------------------
  Private Function GetDataShubetsuByDataType(ByVal targetDataType As DataType) As String
    ' The stored column is chosen by information kind. Both TeikyoJisshiJokyoHokokusho kinds share
    ' Path1, and Path2 to Path4 each serve one kind.
    Dim shubetsu As JohoShubetsu = clsTSUtil.GetJohoShubetsuByDataType(targetDataType)
    Dim result As String = String.Empty
    ' With no row or several rows, and for any kind not listed, the result stays an empty string.
    If Me.DstSetting.PathInfo.Rows.Count = 1 Then
      Select Case shubetsu
        Case JohoShubetsu.TeikyoJisshiJokyoHokokusho,
             JohoShubetsu.TeikyoJisshiJokyoHokokushoSofu
          result = Me.DstSetting.PathInfo(0).Path1
        Case JohoShubetsu.KeikakuChosashoJoho
          result = Me.DstSetting.PathInfo(0).Path2
        Case JohoShubetsu.KeikakuChosashoJohoGaiyou
          result = Me.DstSetting.PathInfo(0).Path3
        Case JohoShubetsu.TeikyoIkenshoHakkenIraisho
          result = Me.DstSetting.PathInfo(0).Path4
      End Select
    End If
    Return result
  End Function


  ''' <summary>
  ''' データの変更をあらわす
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ExistsChangeData As Boolean
    Get
      ' True if any one of the four controls reports unsaved changes.
      Return ClsSelectPath1.ExistsChangeData OrElse
        ClsSelectPath2.ExistsChangeData OrElse
        ClsSelectPath3.ExistsChangeData OrElse
        ClsSelectPath4.ExistsChangeData
    End Get
  End Property

  ''' <summary>
  ''' パス選択モード
  ''' </summary>
  ''' <remarks></remarks>
  Private _selectPathMode As SelectPathMode = SelectPathMode.File

  ''' <summary>
  ''' パス選択モードを指定する
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property SelectPathMode As SelectPathMode
    Get
      Return _selectPathMode
    End Get
    Set(value As SelectPathMode)
      ' Setting the mode pushes it to all four controls before storing it here, which keeps the
      ' getter and the controls in step.
      ClsSelectPath1.SelectPathMode = value
      ClsSelectPath2.SelectPathMode = value
      ClsSelectPath3.SelectPathMode = value
      ClsSelectPath4.SelectPathMode = value
      _selectPathMode = value
    End Set
  End Property

End Class
