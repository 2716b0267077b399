Option Explicit On
Option Strict On

''' <summary>
''' エラーメッセージ
''' </summary>
Public Enum ErrorMessage
    ''' <summary>
    ''' Each attributed member takes its own value, 0 through 68 with no gaps, and the attribute is
    ''' the only place its text is kept. Giving a new message a value that is already in use would
    ''' make it an alias of the older message, not a separate one.
    ''' </summary>
    <clsLabeledEnum("システムを2重で起動することはできません。")>
    E5994 = 0
    ''' <summary>
    ''' There are no braces in this text, so it needs no format arguments. The ~CR markers are part
    ''' of the stored string.
    ''' </summary>
    <clsLabeledEnum("(システムエラー)~CR送信に必要な情報が取得できませんでした。~CR~CRアプリケーションのインストールに失敗している可能性があります。~CRアプリケーションを再インストールしても現象が解消されない場合は、電子請求ヘルプデスクにご連絡ください。")>
    E5995 = 1
    ''' <summary>
    ''' This message uses four placeholders, {0} to {3}. If it is formatted with String.Format and
    ''' fewer than four arguments are passed, a FormatException is thrown. {2} sits inside 「」 as the
    ''' place the error log is written.
    ''' </summary>
    <clsLabeledEnum("(システムエラー)~CR{0}~CR{1}現象が解消されない場合は、電子請求ヘルプデスクにご連絡ください。~CRエラーログの出力先は「{2}」です。{3}")>
    E5996 = 2
    <clsLabeledEnum("(システムエラー)ログに出力できませんでした。")>
    E5997 = 3
    ''' <summary>
    ''' {0} appears twice, and one argument fills both places. Passing "X" gives
    ''' "Xが登録されていません。Xを登録してください。".
    ''' </summary>
    <clsLabeledEnum("{0}が登録されていません。{0}を登録してください。")>
    E5107 = 4
    <clsLabeledEnum("送信履歴情報の削除に失敗しましたが、特に動作に問題はありません。~CR手動で送信履歴情報を削除したい場合は、マニュアルのトラブルシューティングを参照してください。")>
    E5108 = 5
    <clsLabeledEnum("プリンタが組み込まれていません。~CRプリンタの設定が正しく行われていることを確認してください。")>
    E5109 = 6
    <clsLabeledEnum("サポートソフトウェアがインストールされていません。~CRこの機能を使用するには、サポートソフトウェアのインストールが必要です。")>
    E5111 = 7
    <clsLabeledEnum("指定した{0}がありません。~CR確認してください。")>
    E5202 = 8
    ''' <summary>
    ''' E5203, E5204 and E5205 differ only in the verb (read, write, delete). Each takes the
    ''' target's name as {0}.
    ''' </summary>
    <clsLabeledEnum("{0}の読み込みで異常が発生しました。")>
    E5203 = 9
    <clsLabeledEnum("{0}の書き込みで異常が発生しました。")>
    E5204 = 10
    <clsLabeledEnum("{0}の削除で異常が発生しました。")>
    E5205 = 11
    <clsLabeledEnum("ディスクの空き容量が不足しています。~CR不要なファイルを削除または移動し、ディスクの空き容量を拡大してください。")>
    E5206 = 12
    ''' <summary>
    ''' The text tells the user that {0} has already been deleted. It therefore fits only a path
    ''' where that file has actually been removed.
    ''' </summary>
    <clsLabeledEnum("{0}は正しくない形式であるか壊れています。~CR{0}を削除しました。")>
    E5207 = 13
    ''' <summary>
    ''' E5208 to E5210 take two arguments: the item in {0} and the folder the user must grant rights
    ''' on in {1}.
    ''' </summary>
    <clsLabeledEnum("{0}を読み込む権限がありません。~CR「{1}」配下に読み込み権限を与えてください。~CRまたは、権限があるユーザーでログインし直し、再度実行してください。")>
    E5208 = 14
    <clsLabeledEnum("{0}を書き込む権限がありません。~CR「{1}」配下に書き込み権限を与えてください。~CRまたは、権限があるユーザーでログインし直し、再度実行してください。")>
    E5209 = 15
    <clsLabeledEnum("{0}を削除する権限がありません。~CR「{1}」配下に削除権限を与えてください。~CRまたは、権限があるユーザーでログインし直し、再度実行してください。")>
    E5210 = 16
    <clsLabeledEnum("{0}は正しい形式ではありません。")>
    E5211 = 17
    <clsLabeledEnum("一時フォルダ名の取得に失敗しました。~CR環境変数[TEMP]に一時フォルダ名を正しく設定してください。")>
    E5212 = 18
    <clsLabeledEnum("指定されたファイルの文字コードがシフトJISではありません。")>
    E5213 = 19
    <clsLabeledEnum("指定されたファイルの改行コードがインタフェース仕様書（共通編）に準拠していません。")>
    E5214 = 20
    <clsLabeledEnum("「請求情報取込/送信」画面で取り込んだファイルが変更されています。~CR請求情報の内容を確認して、再度操作を行ってください。")>
    E5215 = 21
    ''' <summary>
    ''' {1} takes free text that is put on its own segment after the invalid-item line. The messages
    ''' that follow fix that second line instead.
    ''' </summary>
    <clsLabeledEnum("{0}が不正です。~CR{1}")>
    E5301 = 22
    ''' <summary>
    ''' {1} is the digit count. For example, the arguments ("X", 8) give "Xが不正です。" followed by
    ''' "8桁の数値を入力してください。".
    ''' </summary>
    <clsLabeledEnum("{0}が不正です。~CR{1}桁の数値を入力してください。")>
    E5302 = 23
    <clsLabeledEnum("{0}が不正です。~CR数値を入力してください。")>
    E5303 = 24
    <clsLabeledEnum("{0}が不正です。~CR半角文字で入力してください。")>
    E5304 = 25
    <clsLabeledEnum("{0}が不正です。~CR全角文字で入力してください。")>
    E5305 = 26
    <clsLabeledEnum("{0}が不正です。~CR半角英数字で入力してください。")>
    E5306 = 27
    <clsLabeledEnum("{0}が不正です。~CR{1}以外は入力できません。")>
    E5307 = 28
    <clsLabeledEnum("{0}が不正です。~CR{1}は使用できません。")>
    E5308 = 29
    <clsLabeledEnum("{0}が不正です。~CR{1}が含まれていません｡")>
    E5309 = 30
    <clsLabeledEnum("{0}を入力してください。")>
    E5311 = 31
    <clsLabeledEnum("入力された日付は存在しない日付です。")>
    E5313 = 32
    ''' <summary>
    ''' E5314 and E5315 state a bound. {0} is the field and {1} is the earliest or latest value it
    ''' accepts.
    ''' </summary>
    <clsLabeledEnum("{0}には{1}以降を入力してください。")>
    E5314 = 33
    <clsLabeledEnum("{0}には{1}以前を入力してください。")>
    E5315 = 34
    <clsLabeledEnum("事業所番号：{0}は既に登録されています。")>
    E5316 = 35
    ''' <summary>
    ''' {1} receives the offending character itself, shown in parentheses after the field name in
    ''' {0}.
    ''' </summary>
    <clsLabeledEnum("{0}に入力された({1})は、JIS2004専用の文字の為、使用することができません。")>
    E5317 = 36
    <clsLabeledEnum("{0}が不正です。~CR{1}以外を入力することはできません。")>
    E5318 = 37
    <clsLabeledEnum("{0}が重複しています。")>
    E5319 = 38
    ''' <summary>
    ''' No particle comes between {0} and 選択, so the argument must carry its own ending. Compare
    ''' actionRequiredOne, which adds を itself.
    ''' </summary>
    <clsLabeledEnum("{0}選択してください。")>
    E5320 = 39
    <clsLabeledEnum("{0}が不正です。~CR{1}桁の英数字を入力してください。")>
    E5321 = 40
    <clsLabeledEnum("事業所番号が不正です。~CR上３桁目は英数字、上３桁目以外は数値を入力してください。")>
    E5322 = 41
    ''' <summary>
    ''' E5402 to E5425 each take a single field name in {0} and describe a content fault found in
    ''' that field.
    ''' </summary>
    <clsLabeledEnum("数値項目の{0}に、文字が混在しています。")>
    E5402 = 42
    <clsLabeledEnum("全角文字項目の{0}に、半角文字が混在しています。")>
    E5403 = 43
    <clsLabeledEnum("半角文字項目の{0}に、全角文字が混在しています。")>
    E5404 = 44
    <clsLabeledEnum("{0}が、ダブルコートで引用されていません。")>
    E5406 = 45
    <clsLabeledEnum("{0}の、桁数が正しくありません。")>
    E5407 = 46
    <clsLabeledEnum("{0}は、必須項目です。")>
    E5408 = 47
    <clsLabeledEnum("{0}は、設定できる範囲を超えています。")>
    E5409 = 48
    <clsLabeledEnum("{0}が、正しくありません。")>
    E5410 = 49
    <clsLabeledEnum("{0}が、一致しません。")>
    E5412 = 50
    <clsLabeledEnum("全角文字項目の{0}に、JIS2004専用文字が混在しています。")>
    E5413 = 51
    <clsLabeledEnum("事業所番号項目の{0}に、設定できない文字が混在しています。")>
    E5422 = 52
    <clsLabeledEnum("サービス種類コード項目の{0}に、設定できない文字が混在しています。")>
    E5423 = 53
    <clsLabeledEnum("サービスコード項目の{0}に、設定できない文字が混在しています。")>
    E5424 = 54
    <clsLabeledEnum("請求金額項目の{0}に、設定できない文字が混在しています。")>
    E5425 = 55
    ''' <summary>
    ''' The argument is placed directly before できません (and in E6002 before してください). It must read as a
    ''' noun that combines with する.
    ''' </summary>
    <clsLabeledEnum("インターネットに接続されていないため、{0}できません。")>
    E6001 = 56
    <clsLabeledEnum("通信時にエラーが発生しました。~CR現在、電子請求受付システムが混み合っている可能性があります。~CRしばらく時間をおいて、{0}してください。")>
    E6002 = 57
    <clsLabeledEnum("{0}時にエラーが発生しました。~CR{1}")>
    E6003 = 58
    ''' <summary>
    ''' {0} appears twice and is filled by one argument, the system name shown in both sentences.
    ''' </summary>
    <clsLabeledEnum("お知らせ情報を検索したユーザが、{0}システムにログインした基準該当事業所のユーザではありません。~CR{0}システムにログインした基準該当事業所のユーザでログインしてください。")>
    E6101 = 59
    <clsLabeledEnum("お知らせ情報を検索したユーザが、お知らせ情報検索条件で選択した請求先国保連合会のユーザではありません。~CR選択した請求先国保連合会のユーザでログインしてください。")>
    E6102 = 60
    ' 以下は呼び出し側が使う別名（同じ値・同じ文言）
    二重起動エラー = E5994
    ''' <summary>
    ''' Each alias from here on is equal to its target, so comparisons, Select Case and dictionary
    ''' keys cannot tell them apart. In a Select Case that lists both an alias and its target, only
    ''' the first matching Case runs.
    ''' </summary>
    ERR02_001 = E5996
    ERR02_005 = E5997
    MSG051E = E5107
    ''' <summary>
    ''' MSG051E and S1CLM0028E both equal E5107 (value 4), so either name shows the same message.
    ''' </summary>
    S1CLM0028E = E5107
    E0005 = E5108
    ERR6 = E5109
    Error6 = E5109
    E0018 = E5212
    ERR07_003 = E5203
    S1CLM0013E = E5207
    データエラーのメッセージ = E5207
    _3008Error = E5202
    _3019Error = E5213
    _3020Error = E5214
    ''' <summary>
    ''' Three names (E0022, ERR_MSG_00020, InputHanEra) share value 22 and so share the
    ''' two-placeholder text of E5301.
    ''' </summary>
    E0022 = E5301
    ERR_MSG_00020 = E5301
    InputHanEra = E5301
    E0023 = E5302
    E0024 = E5303
    E0025 = E5304
    E0026 = E5305
    E0027 = E5306
    E0028 = E5307
    E0029 = E5308
    E0030 = E5309
    E0031 = E5311
    ERR_MSG_00029 = E5311
    DataNumberRequiredEra = E5311
    inputDataAfter = E5314
    inputDataBefore = E5315
    MS00034 = E5315
    E0035 = E5316
    E0036 = E5317
    E0037 = E5318
    existsRecord = E5319
    SelectRequiredForComboEra = E5320
    ''' <summary>
    ''' The surrounding lines give value 39 three names. All of them produce the particle-less
    ''' "{0}選択してください。".
    ''' </summary>
    ERR_MSG_00037 = E5320
    警告メッセージ表示 = E5320
    E0040 = E5321
    E0041 = E5322
    E0056 = E6001
    E0058 = E6003
    ''' <summary>
    ''' The numbering picks up at 61, right after E6102 = 60. Attributed members below keep taking
    ''' the next unused value, up to 68.
    ''' </summary>
    <clsLabeledEnum("通信がタイムアウトしました。~CR{0}し直してください。")>
    E0057 = 61
    <clsLabeledEnum("{0}で選択した事業所番号と契約者IDの事業所番号が一致しません。")>
    E0059 = 62
    <clsLabeledEnum("契約者IDの都道府県がログイン中のユーザーと異なるため、お知らせ情報を更新できません。")>
    E0060 = 63
    ''' <summary>
    ''' This text has no placeholders, so formatting it with arguments leaves it unchanged.
    ''' </summary>
    <clsLabeledEnum("セッションの有効期限が切れました。~CR再度ログインしてから送信してください。")>
    Error21 = 64
    <clsLabeledEnum("基準年月を正しく入力してください。")>
    MS00032 = 65
    <clsLabeledEnum("適用開始年月を正しく入力してください。")>
    inputDataIlleagal = 66
    ''' <summary>
    ''' This is the version of the E5320 prompt that supplies を. Callers pass only the bare item
    ''' name here.
    ''' </summary>
    <clsLabeledEnum("{0}を選択してください。")>
    actionRequiredOne = 67
    <clsLabeledEnum("{0}のパスを指定してください。")>
    _3031Error = 68
End Enum

''' <summary>
''' 情報メッセージ
''' </summary>
Public Enum InfomationMessage
    ''' <summary>
    ''' Values run from 0 to 9. Non, at -1, lies outside that range and has no attribute, so it
    ''' matches no message.
    ''' </summary>
    <clsLabeledEnum("{0}を登録しました。")>
    I5101 = 0
    <clsLabeledEnum("{0}を削除しました。")>
    I5103 = 1
    ''' <summary>
    ''' {0} is printed inside parentheses on a second segment, after the notice that the form may
    ''' not have been printed.
    ''' </summary>
    <clsLabeledEnum("帳票は印刷されていない可能性があります。~CR({0})")>
    I5104 = 2
    ''' <summary>
    ''' I5105 to I5107 take the billing year and month as {0} inside 「」, and differ only in the
    ''' result they report.
    ''' </summary>
    <clsLabeledEnum("請求年月「{0}」の請求情報が正常到達済みです。")>
    I5105 = 3
    <clsLabeledEnum("請求年月「{0}」の請求情報が形式エラーです。")>
    I5106 = 4
    <clsLabeledEnum("請求年月「{0}」の請求情報が送信エラーです。")>
    I5107 = 5
    <clsLabeledEnum("お知らせ情報画面にてお知らせ情報を取得してください。")>
    I5109 = 6
    <clsLabeledEnum("登録済みの事業所情報に対してパスワードを[0000]と設定しました。~CRパスワードに[0000]を入力しログインしてください。")>
    I5110 = 7
    ''' <summary>
    ''' {0} sits directly before 制限されています, so the argument must read as a span or condition on its
    ''' own.
    ''' </summary>
    <clsLabeledEnum("現在、電子請求受付システムが混み合っているため、新着情報の自動取得は{0}制限されています。")>
    I5111 = 8
    <clsLabeledEnum("{0}が正常に終了しました。")>
    I5112 = 9
    ' 以下は呼び出し側が使う別名
    Non = -1
    ''' <summary>
    ''' I0001 and completelyRegister are both 0. Either one shows "{0}を登録しました。".
    ''' </summary>
    I0001 = I5101
    completelyRegister = I5101
    I0002 = I5103
    INFO2 = I5104
    ''' <summary>
    ''' INFO2 and PrintError both equal I5104, value 2, so formatting needs one argument for the
    ''' parentheses.
    ''' </summary>
    PrintError = I5104
    I003 = I5105
    I004 = I5106
    I005 = I5107
    I0006 = I5109
    パスワード情報追加完了メッセージ = I5110
    ''' <summary>
    ''' I008 and I009 both reuse values that carry placeholders, so each still needs its {0}
    ''' argument.
    ''' </summary>
    I008 = I5111
    I009 = I5112
    処理が完了しました = I5112
End Enum

''' <summary>
''' 確認メッセージ
''' </summary>
Public Enum QuestionMessage
    ''' <summary>
    ''' Values run from 0 to 12. {0} is the name of the operation to be started.
    ''' </summary>
    <clsLabeledEnum("{0}を開始します。~CRよろしいですか？")>
    Q5101 = 0
    ''' <summary>
    ''' {0} is joined to 登録 with no particle. For example, "X" gives "X登録を実行します。", and Q5105 builds
    ''' "X削除" in the same way.
    ''' </summary>
    <clsLabeledEnum("{0}登録を実行します。~CRよろしいですか？")>
    Q5103 = 1
    <clsLabeledEnum("{0}削除を実行します。~CRよろしいですか？")>
    Q5105 = 2
    <clsLabeledEnum("編集中の情報が存在します。~CR終了してもよろしいですか？")>
    Q5107 = 3
    <clsLabeledEnum("画面をクリアします。~CRよろしいですか？")>
    Q5108 = 4
    ''' <summary>
    ''' {0} is placed inside 「」 as the office being removed. The text then adds a warning block
    ''' separated by blank segments.
    ''' </summary>
    <clsLabeledEnum("事業所「{0}」の情報を削除しログアウトします。よろしいですか？~CR~CR※警告※~CR事業所削除を行うと、事業所に関連する請求情報送信履歴及びお知らせ情報が全て削除されます。")>
    Q5110 = 5
    <clsLabeledEnum("明細を追加します。~CRよろしいですか？")>
    Q5111 = 6
    <clsLabeledEnum("明細を修正します。~CRよろしいですか？")>
    Q5112 = 7
    <clsLabeledEnum("明細を削除します。~CRよろしいですか？")>
    Q5113 = 8
    <clsLabeledEnum("エラーが発生している請求情報が存在します。~CRこのまま請求を行うと、エラーとなっている請求情報が返戻となる可能性があります。~CRこのまま請求情報を送信しますか？")>
    Q5114 = 9
    <clsLabeledEnum("請求情報取込エラーリストを印刷します。~CRよろしいですか？")>
    Q5115 = 10
    <clsLabeledEnum("請求情報送信内容一覧を印刷します。~CRよろしいですか？")>
    Q5117 = 11
    <clsLabeledEnum("既に送信済みの請求情報と重複する請求情報が存在します。~CRこのまま請求情報を送信しますか？~CR~CR送信する請求内容を確認する場合にはキャンセル後、印刷または送信内~CR容保存ボタンをクリックして確認してください。")>
    Q5118 = 12
    ' 以下は呼び出し側が使う別名
    Q0000 = Q5101
    ''' <summary>
    ''' Q0001 and confirmRegister both equal Q5103, value 1, and need the same {0} argument.
    ''' </summary>
    Q0001 = Q5103
    confirmRegister = Q5103
    Q0002 = Q5105
    ''' <summary>
    ''' ConfirmBack, S1CLM0002Q, 変更されたデータを破棄, 確認_キャンセル and confirmCloseEdit all equal Q5107, value
    ''' 3. All five show the same question, which has no placeholders.
    ''' </summary>
    ConfirmBack = Q5107
    S1CLM0002Q = Q5107
    変更されたデータを破棄 = Q5107
    確認_キャンセル = Q5107
    confirmCloseEdit = Q5107
    Q0004 = Q5108
    Q0005 = Q5110
    confirmAdd = Q5111
    confirmUpdate = Q5112
    confirmDelete = Q5113
    ''' <summary>
    ''' Q9 and Q10 reuse values 9 and 10. Kakunin11 and Kakunin12 below reuse 11 and 12.
    ''' </summary>
    Q9 = Q5114
    Q10 = Q5115
    Kakunin11 = Q5117
    Kakunin12 = Q5118
End Enum

''' <summary>
''' 情報種別
''' </summary>
Public Enum JohoShubetsu
    ''' <summary>
    ''' 請求書
    ''' </summary>
    <clsLabeledEnum("請求書", "請")>
    Seikyusho = 0

    ''' <summary>
    ''' 明細書
    ''' </summary>
    <clsLabeledEnum("明細書", "明")>
    Meisaisho = 1

    ''' <summary>
    ''' サービス利用計画作成費請求書(予定)等
    ''' </summary>
    <clsLabeledEnum("サービス利用計画作成費請求書等", "計")>
    RiyoKeikakuTou = 2

    ''' <summary>
    ''' 利用者負担上限額管理結果票
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票", "利")>
    JougengakuKanrihyou = 3

    ''' <summary>
    ''' サービス提供実績記録票
    ''' </summary>
    <clsLabeledEnum("サービス提供実績記録票", "サ")>
    JissekiKirokuhyou = 4

    ''' <summary>
    ''' 複数児童用利用者負担上限額管理結果票
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票（複数児童）", "複")>
    JougengakuKanrihyouFukusu = 5
    ' 以下は呼び出し側が使う別名
    TeikyoJisshiJokyoHokokusho = Seikyusho
    ''' <summary>
    ''' These aliases reuse 1 to 4. For example, KeikakuChosashoJohoGaiyou is the value 3, the same
    ''' as JougengakuKanrihyou.
    ''' </summary>
    TeikyoJisshiJokyoHokokushoSofu = Meisaisho
    KeikakuChosashoJoho = RiyoKeikakuTou
    KeikakuChosashoJohoGaiyou = JougengakuKanrihyou
    TeikyoIkenshoHakkenIraisho = JissekiKirokuhyou
    ' 業務チェックが使う名前。明細一覧は明細書、他はどのデータにも該当しない値（未対応の情報種別）
    MeisaiList = Meisaisho
    KokuhoJoho = 101
    ShiensienJoho = 102
    KanrenServiceJoho = 103
    ''' <summary>
    ''' These three names reuse 101, 102 and 103, so each compares equal to KokuhoJoho,
    ''' ShiensienJoho or KanrenServiceJoho.
    ''' </summary>
    Teikyo_YoushikiSofu_Ver2_39_39_39 = KokuhoJoho
    Teikyo_YoushikiSofu_Ver2_43 = ShiensienJoho
    Teikyo_YoushikiSofu_Ver2_112 = KanrenServiceJoho
    ''' <summary>
    ''' The values 104 to 110 stand alone. They do not equal the numbers of the members with the
    ''' same names in SystemKubun or WorkMode, so matching across those enums by number would pair
    ''' the wrong members.
    ''' </summary>
    J = 104
    K = 105
    Tanisu = 106
    基本情報 = 107
    食事 = 108
    JohoShubetsu1 = 109
    Kyotaku = 110
End Enum

''' <summary>
''' サービス種類(J)
''' </summary>
Public Enum ServiceShuruiJ
    ''' <summary>
    ''' データが無い場合の値
    ''' </summary>
    <clsLabeledEnum("", "")>
    NULL = 0

    ''' <summary>
    ''' 居宅介護
    ''' </summary>
    <clsLabeledEnum("居宅介護", "居宅介護")>
    KyotakuKaigo = 11

    ''' <summary>
    ''' 重度訪問介護
    ''' </summary>
    <clsLabeledEnum("重度訪問介護", "重度訪問介護")>
    JudoHoumonKaigo = 12

    ''' <summary>
    ''' 行動援護
    ''' </summary>
    <clsLabeledEnum("行動援護", "行動援護")>
    KoudouEngo = 13

    ''' <summary>
    ''' 重度障害者包括支援
    ''' </summary>
    <clsLabeledEnum("重度障害者包括支援", "重度包括")>
    JudoShougaishaHoukatsuShien = 14

    ''' <summary>
    ''' 同行援護
    ''' </summary>
    <clsLabeledEnum("同行援護", "同行援護")>
    DokoEngo = 15

    ''' <summary>
    ''' 療養介護
    ''' </summary>
    <clsLabeledEnum("療養介護", "療養介護")>
    RyouyouKaigo = 21

    ''' <summary>
    ''' 生活介護
    ''' </summary>
    <clsLabeledEnum("生活介護", "生活介護")>
    SeikatsuKaigo = 22

    ''' <summary>
    ''' 児童デイサービス
    ''' </summary>
    <clsLabeledEnum("児童デイサービス", "児童デイ")>
    JidouDayService = 23

    ''' <summary>
    ''' 短期入所
    ''' </summary>
    <clsLabeledEnum("短期入所", "短期入所")>
    TankiNyusho = 24

    ''' <summary>
    ''' 共同生活介護
    ''' </summary>
    <clsLabeledEnum("共同生活介護", "共同生活介護")>
    KyoudouSeikatsuKaigo = 31

    ''' <summary>
    ''' 施設入所支援
    ''' </summary>
    <clsLabeledEnum("施設入所支援", "施設入所支援")>
    ShisetsuNyushoShien = 32

    ''' <summary>
    ''' 共同生活援助
    ''' </summary>
    <clsLabeledEnum("共同生活援助", "共同生活援助")>
    KyoudouSeikatsuEnjo = 33

    ''' <summary>
    ''' 宿泊型自立訓練
    ''' </summary>
    <clsLabeledEnum("宿泊型自立訓練", "宿泊型自立訓練")>
    ShukuhakugataJiritsuKunren = 34

    ''' <summary>
    ''' 自立生活援助
    ''' </summary>
    <clsLabeledEnum("自立生活援助", "自立生活援助")>
    JiritsuSeikatsuEnjo = 35

    ''' <summary>
    ''' 自立訓練(機能訓練)
    ''' </summary>
    <clsLabeledEnum("自立訓練(機能訓練)", "自立訓練（機能訓練）")>
    JiritsuKunrenKinou = 41

    ''' <summary>
    ''' 自立訓練(生活訓練)
    ''' </summary>
    <clsLabeledEnum("自立訓練(生活訓練)", "自立訓練（生活訓練）")>
    JiritsuKunrenSeikatsu = 42

    ''' <summary>
    ''' 就労移行支援
    ''' </summary>
    <clsLabeledEnum("就労移行支援", "就労移行支援")>
    ShurouIkouShien = 43

    ''' <summary>
    ''' 就労移行支援(養成施設)
    ''' </summary>
    <clsLabeledEnum("就労移行支援(養成施設)", "就労移行支援（養成施設）")>
    ShurouIkouShienYouseiShisetsu = 44

    ''' <summary>
    ''' 就労継続支援(Ａ型)
    ''' </summary>
    <clsLabeledEnum("就労継続支援(Ａ型)", "就労継続支援Ａ型")>
    ShurouKeizokuShienA = 45

    ''' <summary>
    ''' 就労継続支援(Ｂ型)
    ''' </summary>
    <clsLabeledEnum("就労継続支援(Ｂ型)", "就労継続支援Ｂ型")>
    ShurouKeizokuShienB = 46

    ''' <summary>
    ''' 就労定着支援
    ''' </summary>
    <clsLabeledEnum("就労定着支援", "就労定着支援")>
    ShurouTeichakuShien = 47

    ''' <summary>
    ''' 相談支援事業
    ''' </summary>
    <clsLabeledEnum("相談支援事業", "相談支援事業")>
    SoudanShienJigyou = 51

    ''' <summary>
    ''' 計画相談支援
    ''' </summary>
    <clsLabeledEnum("計画相談支援", "計画相談支援")>
    KeikakuSoudanShien = 52

    ''' <summary>
    ''' 地域移行支援
    ''' </summary>
    <clsLabeledEnum("地域移行支援", "地域移行支援")>
    ChiikiIkouShien = 53

    ''' <summary>
    ''' 地域定着支援
    ''' </summary>
    <clsLabeledEnum("地域定着支援", "地域定着支援")>
    ChiikiTeichakuShien = 54

    ''' <summary>
    ''' 旧)身体入所更生
    ''' </summary>
    <clsLabeledEnum("旧)身体入所更生", "旧身体入所更生")>
    ShintaiNyushoKousei = 81

    ''' <summary>
    ''' 旧)身体通所更生
    ''' </summary>
    <clsLabeledEnum("旧)身体通所更生", "旧身体通所更生")>
    ShintaiTsushoKousei = 82

    ''' <summary>
    ''' 旧)身体入所療護
    ''' </summary>
    <clsLabeledEnum("旧)身体入所療護", "旧身体入所療護")>
    ShintaiNyushoRyougo = 83

    ''' <summary>
    ''' 旧)身体通所療護
    ''' </summary>
    <clsLabeledEnum("旧)身体通所療護", "旧身体通所療護")>
    ShintaiTsushoRyougo = 84

    ''' <summary>
    ''' 旧)身体入所授産
    ''' </summary>
    <clsLabeledEnum("旧)身体入所授産", "旧身体入所授産")>
    ShintaiNyushoJusan = 85

    ''' <summary>
    ''' 旧)身体通所授産
    ''' </summary>
    <clsLabeledEnum("旧)身体通所授産", "旧身体通所授産")>
    ShintaiTsushoJusan = 86

    ''' <summary>
    ''' 旧)知的入所更生
    ''' </summary>
    <clsLabeledEnum("旧)知的入所更生", "旧知的入所更生")>
    ChitekiNyushoKousei = 91

    ''' <summary>
    ''' 旧)知的通所更生
    ''' </summary>
    <clsLabeledEnum("旧)知的通所更生", "旧知的通所更生")>
    ChitekiTsushoKousei = 92

    ''' <summary>
    ''' 旧)知的入所授産
    ''' </summary>
    <clsLabeledEnum("旧)知的入所授産", "旧知的入所授産")>
    ChitekiNyushoJusan = 93

    ''' <summary>
    ''' 旧)知的通所授産
    ''' </summary>
    <clsLabeledEnum("旧)知的通所授産", "旧知的通所授産")>
    ChitekiTsushoJusan = 94

    ''' <summary>
    ''' 旧)知的通勤寮
    ''' </summary>
    <clsLabeledEnum("旧)知的通勤寮", "旧知的通勤寮")>
    ChitekiTsukinRyou = 95

    ''' <summary>
    ''' 就労選択支援
    ''' </summary>
    <clsLabeledEnum("就労選択支援", "就労選択支援")>
    ShurouSentakuShien = 48
    ' 請求可能年月チェックが使う名前（単位数表の 24 夜間対応型訪問介護、15 複合型サービス）
    NokaigoYakanTaioutaiHoumon = 24
    ''' <summary>
    ''' KagoSairu is 15, the same value as DokoEngo, and the line above makes 24 equal TankiNyusho.
    ''' Input code 15 or 24 therefore matches both names.
    ''' </summary>
    KagoSairu = 15

    ' 以下は処遇改善画面が使う別名（画面の並び順にコード値の昇順）
    福祉用具貸与 = 11
    自動排泄処理装置の貸与 = 12
    申請前当月ｻｰﾋﾞｽ利用あり = 13
    申請あり = 14
    示談成立あり = 15
    区分変更審査不服申立中 = 21
    認定調査中 = 22
    主治医意見書意見 = 23
    申請中 = 24
    自立 = 31
    人的支援ｻｰﾋﾞｽ = 32
    訪問看護利用あり = 33
    訪問看護利用なし = 34
    保険外ｻｰﾋﾞｽあり = 35
    保険外ｻｰﾋﾞｽなし = 41
    他法との第三者行為求償化 = 42
    負担額減額あり = 43
    負担額減額なし = 44
    生保住宅加算あり = 45
    生保住宅加算なし = 46
    利用者負担段階額あり = 47
    負担割合減額あり = 48
    居宅支援事業所委託料あり = 51
    居宅支援事業所委託料なし = 52
    施策毎利用料金 = 53
    遡及支給あり = 54
    その他なし = 81
    生活支援型訪問介護費加算 = 82
    生活支援型訪問介護費加算なし = 83
    その他あり = 84
    ''' <summary>
    ''' Like the block above it, these reuse existing codes 85 to 95. DokoSienF, for example, is 85,
    ''' the value of ShintaiNyushoJusan. Every name in the block is a defined value, so
    ''' Enum.IsDefined is true for each, and no new number is added. Enum.GetValues returns the
    ''' values sorted by number, so ShurouSentakuShien (48) comes out between 47 and 51 even though
    ''' it is declared after 95.
    ''' </summary>
    DokoSienF = 85
    KyoshitsuF = 86
    KyuhoShisetsuF = 91
    ShiteinanbyouF = 92
    ShiteiryouyouF = 93
    ShiteiiryoukikanF = 94
    YouikuShiencenterF = 95
End Enum

''' <summary>
''' サービス種類(K)
''' </summary>
Public Enum ServiceShuruiK
    ''' <summary>
    ''' データが無い場合の値
    ''' </summary>
    <clsLabeledEnum("", "")>
    NULL = 0

    ''' <summary>
    ''' 知的障害児施設
    ''' </summary>
    <clsLabeledEnum("知的障害児施設", "知的障害児施設")>
    ChitekiShougaijiShisetsu = 11

    ''' <summary>
    ''' 第1種自閉症児施設
    ''' </summary>
    <clsLabeledEnum("第一種自閉症児施設", "第１種自閉症児施設")>
    DaiisshuJiheishoujiShisetsu = 12

    ''' <summary>
    ''' 第2種自閉症児施設
    ''' </summary>
    <clsLabeledEnum("第二種自閉症児施設", "第２種自閉症児施設")>
    DainishuJiheishoujiShisetsu = 13

    ''' <summary>
    ''' 知的障害児通園施設
    ''' </summary>
    <clsLabeledEnum("知的障害児通園施設", "知的障害児通園施設")>
    ChitekiShougaijiTsuenShisetsu = 21

    ''' <summary>
    ''' 盲児施設
    ''' </summary>
    <clsLabeledEnum("盲児施設", "盲児施設")>
    MoujiShisetsu = 31

    ''' <summary>
    ''' ろうあ児施設
    ''' </summary>
    <clsLabeledEnum("ろうあ児施設", "ろうあ児施設")>
    RouajiShisetsu = 32

    ''' <summary>
    ''' 難聴幼児通園施設
    ''' </summary>
    <clsLabeledEnum("難聴幼児通園施設", "難聴幼児通園施設")>
    NanchouyoujiTsuenShisetsu = 33

    ''' <summary>
    ''' 肢体不自由児(入所)施設
    ''' </summary>
    <clsLabeledEnum("肢体不自由児(入所)施設", "肢体不自由児施設（入所）")>
    ShitaiFujiyujiNyushoShisetsu = 41

    ''' <summary>
    ''' 肢体不自由児(通所)施設
    ''' </summary>
    <clsLabeledEnum("肢体不自由児(通所)施設", "肢体不自由児施設（通所）")>
    ShitaiFujiyujiTsushoShisetsu = 42

    ''' <summary>
    ''' 肢体不自由児療護施設
    ''' </summary>
    <clsLabeledEnum("肢体不自由児療護施設", "肢体不自由児療護施設")>
    ShitaiFujiyujiRyougoShisetu = 43

    ''' <summary>
    ''' 肢体不自由児通園施設
    ''' </summary>
    <clsLabeledEnum("肢体不自由児通園施設", "肢体不自由児通園施設")>
    ShitaiFujiyujiTsuenShisetsu = 44

    ''' <summary>
    ''' 医療機関(肢体不自由児)施設
    ''' </summary>
    <clsLabeledEnum("医療機関(肢体不自由児)施設", "指定医療機関（肢体不自由児）")>
    IryoukikanShitaiFujiyujiShisetsu = 45

    ''' <summary>
    ''' 重心障害児施設
    ''' </summary>
    <clsLabeledEnum("重心障害児施設", "重症心身障害児施設")>
    JushinShougaijiShisetsu = 51

    ''' <summary>
    ''' 医療機関(重心障害児)施設
    ''' </summary>
    <clsLabeledEnum("医療機関(重心障害児)施設", "指定医療機関（重心）")>
    IryoukikanJushinShougaijiShisetsu = 52

    ''' <summary>
    ''' 障害児相談支援
    ''' </summary>
    <clsLabeledEnum("障害児相談支援", "障害児相談支援")>
    ShougaijiSoudanShien = 55

    ''' <summary>
    ''' 児童発達支援
    ''' </summary>
    <clsLabeledEnum("児童発達支援", "児童発達支援")>
    JidouHattatsuShien = 61

    ''' <summary>
    ''' 医療型児童発達支援
    ''' </summary>
    <clsLabeledEnum("医療型児童発達支援", "医療型児童発達支援")>
    IryougataJidouHattatsuShien = 62

    ''' <summary>
    ''' 放課後等デイサービス
    ''' </summary>
    <clsLabeledEnum("放課後等デイサービス", "放課後等デイサービス")>
    HoukagoTouDayService = 63

    ''' <summary>
    ''' 保育所等訪問支援
    ''' </summary>
    <clsLabeledEnum("保育所等訪問支援", "保育所等訪問支援")>
    HoikujoTouHoumonShien = 64

    ''' <summary>
    ''' 居宅訪問型児童発達支援
    ''' </summary>
    <clsLabeledEnum("居宅訪問型児童発達支援", "居宅訪問型児童発達支援")>
    KyotakuHoumongataJidouHattatsuShien = 65

    ''' <summary>
    ''' 障害児入所支援
    ''' </summary>
    <clsLabeledEnum("障害児入所支援", "障害児入所支援")>
    ShougaijiNyushoShien = 71

    ''' <summary>
    ''' 医療型障害児入所支援
    ''' </summary>
    <clsLabeledEnum("医療型障害児入所支援", "医療型障害児入所支援")>
    IryougataShougaijiNyusyoShien = 72
    ' 以下は呼び出し側が使う別名
    Unloaded = NULL
End Enum

''' <summary>
''' サービス種類(L)
''' </summary>
Public Enum ServiceShuruiL
    ''' <summary>
    ''' データが無い場合の値
    ''' </summary>
    <clsLabeledEnum("", "")>
    NULL = 0
    ''' <summary>
    ''' ServiceShuruiL has values 1 to 9 with matching two-digit suffixes. Its two label strings are
    ''' identical for every member.
    ''' </summary>
    <clsLabeledEnum("サービス種類01", "サービス種類01")>
    ServiceShurui01 = 1
    <clsLabeledEnum("サービス種類02", "サービス種類02")>
    ServiceShurui02 = 2
    <clsLabeledEnum("サービス種類03", "サービス種類03")>
    ServiceShurui03 = 3
    <clsLabeledEnum("サービス種類04", "サービス種類04")>
    ServiceShurui04 = 4
    <clsLabeledEnum("サービス種類05", "サービス種類05")>
    ServiceShurui05 = 5
    <clsLabeledEnum("サービス種類06", "サービス種類06")>
    ServiceShurui06 = 6
    <clsLabeledEnum("サービス種類07", "サービス種類07")>
    ServiceShurui07 = 7
    <clsLabeledEnum("サービス種類08", "サービス種類08")>
    ServiceShurui08 = 8
    <clsLabeledEnum("サービス種類09", "サービス種類09")>
    ServiceShurui09 = 9
End Enum


''' <summary>
''' システム区分
''' </summary>
Public Enum SystemKubun
    ''' <summary>
    ''' 障害福祉サービス
    ''' </summary>
    J = 1

    ''' <summary>
    ''' 障害児支援
    ''' </summary>
    K = 2

    ''' <summary>
    ''' 地域生活支援事業
    ''' </summary>
    L = 3

    ''' <summary>
    ''' These continue the numbering after L = 3, from 4 to 7. The enum has no member at 0, so an
    ''' unassigned SystemKubun variable holds an unnamed value.
    ''' </summary>
    TS = 4
    mv = 5
    tn = 6
    dk = 7
    ' 以下は呼び出し側が使う別名
    Tandoku = TS
    ''' <summary>
    ''' Like Tandoku above, each of these names equals TS, which is 4. Testing for any one of them
    ''' matches all six.
    ''' </summary>
    AMA = TS
    IRYOU = TS
    KOSEIRO = TS
    KaigoNyuryoku = TS
    Ukezuke = TS
End Enum

''' <summary>
''' 都道府県
''' </summary>
Public Enum Todofuken
    ''' <summary>
    ''' Each member's value equals the two-digit number in its name. For example, code13 is 13 and
    ''' its label is 東京都, and (1).ToString("D2") gives "01", the suffix of code01. No member is
    ''' worth 0.
    ''' </summary>
    <clsLabeledEnum("北海道")>
    code01 = 1
    <clsLabeledEnum("青森県")>
    code02 = 2
    <clsLabeledEnum("岩手県")>
    code03 = 3
    <clsLabeledEnum("宮城県")>
    code04 = 4
    <clsLabeledEnum("秋田県")>
    code05 = 5
    <clsLabeledEnum("山形県")>
    code06 = 6
    <clsLabeledEnum("福島県")>
    code07 = 7
    <clsLabeledEnum("茨城県")>
    code08 = 8
    <clsLabeledEnum("栃木県")>
    code09 = 9
    <clsLabeledEnum("群馬県")>
    code10 = 10
    <clsLabeledEnum("埼玉県")>
    code11 = 11
    <clsLabeledEnum("千葉県")>
    code12 = 12
    <clsLabeledEnum("東京都")>
    code13 = 13
    <clsLabeledEnum("神奈川県")>
    code14 = 14
    <clsLabeledEnum("新潟県")>
    code15 = 15
    <clsLabeledEnum("富山県")>
    code16 = 16
    <clsLabeledEnum("石川県")>
    code17 = 17
    <clsLabeledEnum("福井県")>
    code18 = 18
    <clsLabeledEnum("山梨県")>
    code19 = 19
    <clsLabeledEnum("長野県")>
    code20 = 20
    <clsLabeledEnum("岐阜県")>
    code21 = 21
    <clsLabeledEnum("静岡県")>
    code22 = 22
    <clsLabeledEnum("愛知県")>
    code23 = 23
    <clsLabeledEnum("三重県")>
    code24 = 24
    <clsLabeledEnum("滋賀県")>
    code25 = 25
    <clsLabeledEnum("京都府")>
    code26 = 26
    <clsLabeledEnum("大阪府")>
    code27 = 27
    <clsLabeledEnum("兵庫県")>
    code28 = 28
    <clsLabeledEnum("奈良県")>
    code29 = 29
    <clsLabeledEnum("和歌山県")>
    code30 = 30
    <clsLabeledEnum("鳥取県")>
    code31 = 31
    <clsLabeledEnum("島根県")>
    code32 = 32
    <clsLabeledEnum("岡山県")>
    code33 = 33
    <clsLabeledEnum("広島県")>
    code34 = 34
    <clsLabeledEnum("山口県")>
    code35 = 35
    <clsLabeledEnum("徳島県")>
    code36 = 36
    <clsLabeledEnum("香川県")>
    code37 = 37
    <clsLabeledEnum("愛媛県")>
    code38 = 38
    <clsLabeledEnum("高知県")>
    code39 = 39
    <clsLabeledEnum("福岡県")>
    code40 = 40
    <clsLabeledEnum("佐賀県")>
    code41 = 41
    <clsLabeledEnum("長崎県")>
    code42 = 42
    <clsLabeledEnum("熊本県")>
    code43 = 43
    <clsLabeledEnum("大分県")>
    code44 = 44
    <clsLabeledEnum("宮崎県")>
    code45 = 45
    <clsLabeledEnum("鹿児島県")>
    code46 = 46
    ''' <summary>
    ''' The highest value is 47. CType accepts any Integer, such as 48, without error, so
    ''' Enum.IsDefined is the way to reject values outside 1 to 47.
    ''' </summary>
    <clsLabeledEnum("沖縄県")>
    code47 = 47
End Enum


''' <summary>
''' 識別番号
''' </summary>
Public Enum ShikibetsuBango
    ''' <summary>
    ''' 介護給付費等請求書情報
    ''' </summary>
    <clsLabeledEnum("介護給付費等請求書情報", "請")>
    J111 = 0

    ''' <summary>
    ''' 介護給付費等明細書情報
    ''' </summary>
    <clsLabeledEnum("介護給付費等明細書情報", "明")>
    J121 = 1

    ''' <summary>
    ''' 訓練等給付費等明細書情報
    ''' </summary>
    <clsLabeledEnum("訓練等給付費等明細書情報", "明")>
    J131 = 2

    ''' <summary>
    ''' 地域相談支援給付費明細書情報
    ''' </summary>
    <clsLabeledEnum("地域相談支援給付費明細書情報", "明")>
    J141 = 3

    ''' <summary>
    ''' 特例介護給付費等請求書情報
    ''' </summary>
    <clsLabeledEnum("特例介護給付費等請求書情報", "請")>
    J211 = 4

    ''' <summary>
    ''' 特例介護給付費等明細書情報
    ''' </summary>
    <clsLabeledEnum("特例介護給付費等明細書情報", "明")>
    J221 = 5

    ''' <summary>
    ''' サービス利用計画作成費請求書情報
    ''' </summary>
    <clsLabeledEnum("サービス利用計画作成費請求書情報", "計")>
    J311 = 6

    ''' <summary>
    ''' 計画相談支援給付費請求書情報
    ''' </summary>
    <clsLabeledEnum("計画相談支援給付費請求書情報", "計")>
    J312 = 7

    ''' <summary>
    ''' 特例計画相談支援給付費請求書情報
    ''' </summary>
    <clsLabeledEnum("特例計画相談支援給付費請求書情報", "計")>
    J321 = 8

    ''' <summary>
    ''' 利用者負担上限額管理結果票情報
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報", "利")>
    J411 = 9

    ''' <summary>
    ''' 利用者負担上限額管理結果票情報（複数児童）
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報（複数児童）", "複")>
    J421 = 10

    ''' <summary>
    ''' サービス提供実績記録票情報
    ''' </summary>
    <clsLabeledEnum("サービス提供実績記録票情報", "サ")>
    J611 = 11

    ''' <summary>
    ''' 障害児施設給付費請求書情報
    ''' </summary>
    <clsLabeledEnum("障害児施設給付費請求書情報", "請")>
    K111 = 12

    ''' <summary>
    ''' 障害児給付費等請求書情報
    ''' </summary>
    <clsLabeledEnum("障害児給付費等請求書情報", "請")>
    K112 = 13

    ''' <summary>
    ''' 障害児施設給付費明細書情報
    ''' </summary>
    <clsLabeledEnum("障害児施設給付費明細書情報", "明")>
    K121 = 14

    ''' <summary>
    ''' 障害児給付費等明細書情報
    ''' </summary>
    <clsLabeledEnum("障害児給付費等明細書情報", "明")>
    K122 = 15

    ''' <summary>
    ''' 特例障害児通所給付費等請求書情報
    ''' </summary>
    <clsLabeledEnum("特例障害児通所給付費等請求書情報", "請")>
    K211 = 16

    ''' <summary>
    ''' 特例障害児通所給付費等明細書情報
    ''' </summary>
    <clsLabeledEnum("特例障害児通所給付費等明細書情報", "明")>
    K221 = 17

    ''' <summary>
    ''' 障害児相談支援給付費請求書情報
    ''' </summary>
    <clsLabeledEnum("障害児相談支援給付費請求書情報", "計")>
    K311 = 18

    ''' <summary>
    ''' 特例障害児相談支援給付費請求書情報
    ''' </summary>
    <clsLabeledEnum("特例障害児相談支援給付費請求書情報", "計")>
    K321 = 19

    ''' <summary>
    ''' 利用者負担上限額管理結果票情報
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報", "利")>
    K411 = 20

    ''' <summary>
    ''' 利用者負担上限額管理結果票情報（複数児童）
    ''' </summary>
    <clsLabeledEnum("利用者負担上限額管理結果票情報（複数児童）", "複")>
    K421 = 21

    ''' <summary>
    ''' サービス提供実績記録票情報
    ''' </summary>
    <clsLabeledEnum("サービス提供実績記録票情報", "サ")>
    K611 = 22

    ''' <summary>
    ''' 地域生活支援事業請求書情報
    ''' </summary>
    <clsLabeledEnum("地域生活支援事業請求書情報", "請")>
    L111 = 23

    ''' <summary>
    ''' 地域生活支援事業明細書情報
    ''' </summary>
    <clsLabeledEnum("地域生活支援事業明細書情報", "明")>
    L121 = 24

End Enum

''' <summary>
''' 送信区分
''' </summary>
Public Enum SoshinKubun
    ''' <summary>
    ''' 本番運用
    ''' </summary>
    <clsLabeledEnum("本番運用")>
    Real = 0

    ''' <summary>
    ''' テスト運用
    ''' </summary>
    <clsLabeledEnum("テスト運用")>
    Test = 1
    ' 以下は呼び出し側が使う別名
    Kakutei = Real
    ''' <summary>
    ''' Together with Kakutei above, seven names (Kakutei, Honban, Shinki, NormalMode, PreCheck,
    ''' Shutoku, InputClass) equal Real, which is 0. A stored value cannot say which of the seven
    ''' was meant.
    ''' </summary>
    Honban = Real
    Shinki = Real
    NormalMode = Real
    PreCheck = Real
    Shutoku = Real
    InputClass = Real
    ''' <summary>
    ''' Kesshi and Teisei both equal Test, which is 1, so on this enum they are indistinguishable
    ''' from test operation.
    ''' </summary>
    Kesshi = Test
    Teisei = Test
End Enum

''' <summary>
''' 年月を和暦で取得する際の書式
''' </summary>
Public Enum WarekiDateFormat
    ''' <summary>
    ''' "yyyy年MM月dd日 HH:mm:ss"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 HH:mm:ss")>
    ggyymmddhhmmss24Coron = 0

    ''' <summary>
    ''' "yyyy年MM月dd日 HH時mm分ss秒"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 HH時mm分ss秒")>
    ggyymmddhhmmss24 = 1

    ''' <summary>
    ''' "yyyy年MM月dd日 HH:mm"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 HH:mm")>
    ggyymmddhhmm24Coron = 2

    ''' <summary>
    ''' "yyyy年MM月dd日 HH時mm分"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 HH時mm分")>
    ggyymmddhhmm24 = 3

    ''' <summary>
    ''' "yyyy年MM月dd日 HH時"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 HH時")>
    ggyymmddhh24 = 4

    ''' <summary>
    ''' "yyyy年MM月dd日 hh時mm分ss秒"書式 
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 hh時mm分ss秒")>
    ggyymmddhhmmss = 5

    ''' <summary>
    ''' "yyyy年MM月dd日 hh時mm分"書式
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 hh時mm分")>
    ggyymmddhhmm = 6

    ''' <summary>
    ''' "yyyy年MM月dd日 hh時"書式
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日 hh時")>
    ggyymmddhh = 7

    ''' <summary>
    ''' "yyyy年MM月dd日"書式
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月dd日")>
    ggyymmdd = 8

    ''' <summary>
    ''' "yyyy年MM月"書式
    ''' </summary>
    <clsLabeledEnum("ggyy年", "MM月")>
    ggyymm = 9

    ''' <summary>
    ''' "yyyy年"書式
    ''' </summary>
    <clsLabeledEnum("ggyy年", "")>
    ggyy = 10

    ''' <summary>
    ''' "y年M月d日 H時m分s秒"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 H時m分s秒")>
    ggyymdhms24 = 11

    ''' <summary>
    ''' "gy年M月d日 H時m分"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 H時m分")>
    ggyymdhm24 = 12

    ''' <summary>
    ''' "gy年M月d日 H時"書式 24時間表記
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 H時")>
    ggyymdh24 = 13

    ''' <summary>
    ''' "gy年M月d日 h時m分s秒"書式
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 h時m分s秒")>
    ggymdhms = 14

    ''' <summary>
    ''' "gy年M月d日 h時m分"書式 
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 h時m分")>
    ggymdhm = 15

    ''' <summary>
    ''' "gy年M月d日 h時"書式 
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日 h時")>
    ggymdh = 16

    ''' <summary>
    ''' "gy年M月d日"書式
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月d日")>
    ggymd = 17

    ''' <summary>
    ''' "gy年M月"書式
    ''' </summary>
    <clsLabeledEnum("ggy年", "M月")>
    ggym = 18

    ''' <summary>
    ''' "gy年"書式
    ''' </summary>
    <clsLabeledEnum("ggy年", "")>
    ggy = 19
    ''' <summary>"yyyy年MM月dd日(改行)HH時mm分"書式 24時間表記</summary>
    <clsLabeledEnum("ggyy年", "MM月dd日" & vbCrLf & "HH時mm分")>
    ggyymmddCrLfhhmm24 = 20
    ' 以下は呼び出し側が使う別名
    GG_Y_M_D_JP = ggymd
    ''' <summary>
    ''' Read together, each member's two attribute strings form a .NET custom date format. gg is the
    ''' era, yy pads the year to two digits and y does not (year 5 prints as "05" or "5"), and HH
    ''' gives 13 for 1 p.m. where hh gives 01. This alias selects "ggyy年" plus "MM月dd日 HH時mm分".
    ''' </summary>
    NengappiJifun = ggyymmddhhmm24
    ''' <summary>
    ''' This alias points to the one format whose second string contains vbCrLf, so the date and the
    ''' time come out on separate lines.
    ''' </summary>
    NengappiKaigyoJifun = ggyymmddCrLfhhmm24
    Format06 = ggyymmdd
    Format02 = ggyymmddhhmm24
    YMD = ggyymmdd
    yy_MM = ggyymm
    yyyyMMdd = ggyymmdd
    yyyyMMddHHmm = ggyymmddhhmm24
    GouNenGatsu = ggyymm
    ''' <summary>
    ''' This alias selects the 24-hour form with seconds, "MM月dd日 HH時mm分ss秒" after the era-year
    ''' part.
    ''' </summary>
    GouNenTsuukiKanji = ggyymmddhhmmss24
    ''' <summary>
    ''' Numeric, like GouNenGatsu and yy_MM, is the value 9, whose second string is "MM月". The
    ''' output is therefore era, year and month only.
    ''' </summary>
    Numeric = ggyymm
    EEYYMMDD = ggyymmdd
End Enum

''' <summary>
''' 動作モード
''' </summary>
Public Enum WorkMode
    ''' <summary>
    ''' 障害福祉サービス
    ''' </summary>
    <clsLabeledEnum("障害福祉サービス")>
    J = 1

    ''' <summary>
    ''' 障害児支援
    ''' </summary>
    <clsLabeledEnum("障害児支援")>
    K = 2

    ''' <summary>
    ''' 地域生活支援事業
    ''' </summary>
    <clsLabeledEnum("地域生活支援事業")>
    L = 3
    ''' <summary>
    ''' J, K and L (1 to 3) and these members (5 to 7) share their numbers with SystemKubun. There
    ''' is no 4, so converting SystemKubun.TS (or any of its aliases) by number gives an unnamed
    ''' WorkMode.
    ''' </summary>
    mv = 5
    tn = 6
    dk = 7
End Enum

''' <summary>
''' 有効無効
''' </summary>
Public Enum UMU
    ''' <summary>
    ''' MUKOU is 0, so a new or unassigned UMU variable reads as MUKOU until it is set.
    ''' </summary>
    MUKOU = 0
    YUKOU = 1
End Enum

''' <summary>
''' Nashi is 0 and Ari is 1. Each alias below takes one of those two values and has no label of its
''' own.
''' </summary>
Public Enum KoufuJoutai
    <clsLabeledEnum("無し")>
    Nashi = 0
    <clsLabeledEnum("有り")>
    Ari = 1
    ' 以下は呼び出し側が使う別名
    MasterIrai = Nashi
    IndivIrai = Ari
    Todokedesumi = Ari
End Enum

''' <summary>
''' The enum has no member at 0. Meisai is an alias of DataRecord. An enum member without a value
''' takes the previous member's value plus one, so EndRecord would still be 3 even without its
''' explicit value.
''' </summary>
Public Enum RecordType
    ControlRecord = 1
    DataRecord = 2
    Meisai = DataRecord
    EndRecord = 3

End Enum

''' <summary>
''' レコードのグループキー詳細
''' </summary>
''' <remarks>データレコードの「01_提供年月」から「06_サービス種類」までを項目として保持する</remarks>
Public Enum RecordGroupKey
    ''' <summary>
    ''' The values run from 0 to 5 in declaration order, one for each of the six leading data-record
    ''' items that make up the group key.
    ''' </summary>
    TeikyoNengetsu = 0                          '提供年月01
    ShichosonBango = 1                          '市町村番号02
    KokanJohoShikibetsuBango = 2                '交換情報識別番号03
    JyukyushaBango = 3                          '受給者番号04
    YoushikiShubetsu = 4                        '様式種別_様式89
    ServiceShurui = 5                           'サービス種類__90
End Enum

''' <summary>
''' 連携データのキー
''' </summary>
Public Enum RenkeiDataKey
    ''' <summary>
    ''' No member has an explicit value, so values are assigned 0 to 28 in declaration order.
    ''' Reordering members changes their numbers, while renaming one changes the text that ToString
    ''' produces for it.
    ''' </summary>
    userIdOyobiOshiraseShutokuNichijiList
    systemKubun
    systemVersion
    shichousonBangouList
    seikyuuNengetsu
    jigyoushoBangou
    toutatsuBangouList
    torisageTaishouToutatsuBangou
    koushinNichiji
    tsuuchiBunshoBangouList
    oshiraseJouhouShutokuNichiji
    oshiraseBangou
    jitsuKoushinNichiji
    tenpuFileBangou
    oshiraseShikibetsuKubun
    kidokuTaishouOshiraseJouhouList
    todouhukenCode
    ' 以下は呼び出し側が送るパラメータ名（ToString がそのまま送られる）
    jigyoushoNo
    ''' <summary>
    ''' This is 18, a different member from jitsuKoushinNichiji (12). No two members share a value,
    ''' so ToString returns exactly the name declared here, and a one-letter spelling change alters
    ''' the name that ToString produces.
    ''' </summary>
    jitsuKoshinNichiji
    kidokuOshiraseNoKoshinNichiji
    oshiraseNo
    oshiraseShutokuNichiji
    seikyusakiCode
    shichousonBangou
    systemKbn
    tairetsuKanriNo
    tenpuFileNo
    totatsuBangou
    tsuchiBunshoNo
End Enum

''' <summary>
''' 連携区分
''' </summary>
Public Enum RenkeiKubun
    ''' <summary>
    ''' There are only the values 1 and 2, with no member at 0.
    ''' </summary>
    <clsLabeledEnum("簡易入力")>
    Kaninyuryoku = 1
    <clsLabeledEnum("その他")>
    Other = 2
End Enum
