''' <summary>ボタンの配置位置</summary>
Public Enum ButtonPosition
    ''' <summary>
    ''' Values start at 1, so the default value 0 is not a named member.
    ''' </summary>
    Right = 1
    Bottom = 2
    ''' <summary>
    ''' An alias with the same value (2) as Bottom, so comparisons cannot tell the two names apart.
    ''' </summary>
    RIGHT_BOTTOM = Bottom
End Enum

''' <summary>アクションボタンの動作（ラベルはボタンの表示文字）</summary>
Public Enum ActionMode
    ''' <summary>
    ''' Implicit values run 0 to 9 in declaration order. frmFormBase.gsbSetStatusBarText maps each
    ''' member to its own status-bar sentence.
    ''' </summary>
    <clsLabeledEnum("登録")> Register
    <clsLabeledEnum("削除")> Delete
    <clsLabeledEnum("クリア")> Clear
    <clsLabeledEnum("戻る")> Back
    <clsLabeledEnum("閉じる")> Close
    <clsLabeledEnum("実行")> Execute
    <clsLabeledEnum("明細追加")> detailAdd
    <clsLabeledEnum("明細修正")> detailUpdate
    <clsLabeledEnum("明細削除")> detailDelete
    <clsLabeledEnum("明細クリア")> detailClear
End Enum

''' <summary>メニューボタンの動作</summary>
Public Enum MenuMode
    ''' <summary>
    ''' frmFormBase shows "…を起動します" for FormStart and "ログアウトします" for SystemLogout.
    ''' </summary>
    FormStart
    SystemLogout
End Enum

''' <summary>マスタ保守の対象（ラベルはメッセージに使う名称）</summary>
Public Enum MasterMode
    <clsLabeledEnum("事業所情報")> Jigyosho
    <clsLabeledEnum("代理人情報")> Dairinin
End Enum

''' <summary>サービス種類コントロールの表示対象</summary>
Public Enum ServiceMode
    J = 1
    K = 2
    ' 処遇改善画面（clsFormShoguKaizenBasic）が J の行を呼ぶ別名
    J_Mukou = J
End Enum

''' <summary>パス選択の対象（ラベルはメッセージに使う名称）</summary>
Public Enum SelectPathMode
    <clsLabeledEnum("フォルダ")> Folder
    <clsLabeledEnum("ファイル")> File
End Enum

''' <summary>名称の文字サイズ</summary>
Public Enum MeishouFontSize
    Normal
    Small
End Enum

''' <summary>処遇改善の設定状態</summary>
Public Enum Mode
    ''' <summary>
    ''' Implicit values 0 to 4 follow declaration order, so inserting a member shifts the numbers of
    ''' those after it.
    ''' </summary>
    NashiAndRecordNashi
    NashiAndRecordAri
    Ari
    Mukou
    Hihyouji
End Enum

''' <summary>入力チェックの時点</summary>
Public Enum CheckType
    Input
    Register
    Execute
End Enum
