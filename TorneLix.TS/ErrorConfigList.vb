Partial Public Class ErrorConfigList
    ''' <summary>
    ''' Public Const members are implicitly Shared and their values are compiled into every assembly
    ''' that reads them, so a changed separator only reaches other projects once they are rebuilt.
    ''' </summary>
    Public Const beforeMsgSeparator As String = "--(区切り線)--"
    ''' <summary>
    ''' afterMsgSeparator and beforeMsgSeparator have different text. An exact string comparison
    ''' treats them as unrelated values, so code that splits or searches message text on a separator
    ''' must use the matching constant. Editing the run of dashes changes what such a comparison
    ''' matches.
    ''' </summary>
    Public Const afterMsgSeparator As String = "----------------------------------------------------------------------------------------"

    ''' <summary>
    ''' These four are composite format strings with one {0} slot. For example,
    ''' String.Format(setKanoKetasuMax, 10) gives "【設定可能な最大桁数】10". Formatting with no argument
    ''' throws FormatException, and any literal brace added to the text must be written as {{ or }}.
    ''' </summary>
    Public Const setKanoKetasuMin As String = "【設定可能な最小桁数】{0}"
    ''' <summary>
    ''' The two digit-count templates differ only in the word inside the brackets, so a caller that
    ''' picks one by a Boolean gets the same output layout either way. For example,
    ''' String.Format(setKanoKetasuMin, 3) gives "【設定可能な最小桁数】3".
    ''' </summary>
    Public Const setKanoKetasuMax As String = "【設定可能な最大桁数】{0}"
    ''' <summary>
    ''' The value bounds use the same one-slot layout as the digit-count templates, so the same
    ''' formatting call fills either pair. The inserted text is whatever the argument's own
    ''' formatting produces.
    ''' </summary>
    Public Const setKanoValueMin As String = "【設定可能な最小値】{0}"
    ''' <summary>
    ''' String.Format applies the current culture when it renders a numeric argument. So
    ''' String.Format(setKanoValueMax, 1.5) gives "【設定可能な最大値】1.5" under a culture with a period
    ''' decimal separator and "【設定可能な最大値】1,5" under one with a comma. Use the overload that takes an
    ''' IFormatProvider when the text must not depend on the machine's settings.
    ''' </summary>
    Public Const setKanoValueMax As String = "【設定可能な最大値】{0}"

#Region " エラーコンフィグ一覧 "

    'システム系
    Public TS001 As ErrorConfig
    ''' <summary>
    ''' Each ErrorConfig field here is an instance field with no initializer, so it holds Nothing
    ''' until something assigns it, and reading a member of it before then raises
    ''' NullReferenceException. The fields are Public and not ReadOnly, so any caller holding the
    ''' instance can replace one.
    ''' </summary>
    Public TS002 As ErrorConfig
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, and all Partial parts of ErrorConfigList
    ''' merge into one type. Any other part that declares ts003 or Ts003 therefore collides with
    ''' this field and fails to compile.
    ''' </summary>
    Public TS003 As ErrorConfig
    ''' <summary>
    ''' These are instance fields, so each ErrorConfigList object has its own set. Assigning TS004
    ''' on one instance leaves the TS004 of every other instance unchanged.
    ''' </summary>
    Public TS004 As ErrorConfig
    ''' <summary>
    ''' TS005 exists only in suffixed form. A reference to plain TS005 does not compile, so code
    ''' must name one of TS005_01 through TS005_05.
    ''' </summary>
    Public TS005_01 As ErrorConfig
    Public TS005_02 As ErrorConfig
    Public TS005_03 As ErrorConfig
    Public TS005_04 As ErrorConfig
    Public TS005_05 As ErrorConfig
    Public TS006 As ErrorConfig
    Public TS007 As ErrorConfig
    ''' <summary>
    ''' TS008 follows the TS005 pattern: five fields, _01 through _05, and no unsuffixed field for
    ''' the number.
    ''' </summary>
    Public TS008_01 As ErrorConfig
    Public TS008_02 As ErrorConfig
    Public TS008_03 As ErrorConfig
    Public TS008_04 As ErrorConfig
    Public TS008_05 As ErrorConfig
    Public TS009 As ErrorConfig
    Public TS010 As ErrorConfig
    Public TS011 As ErrorConfig
    Public TS012 As ErrorConfig
    Public TS013 As ErrorConfig
    Public TS014 As ErrorConfig
    Public TS015 As ErrorConfig
    Public TS016 As ErrorConfig
    Public TS017_01 As ErrorConfig
    Public TS017_02 As ErrorConfig
    Public TS018 As ErrorConfig
    Public TS019 As ErrorConfig
    Public TS020 As ErrorConfig
    Public TS021 As ErrorConfig
    ''' <summary>
    ''' The system codes go from TS021 straight to TS023. A loop that builds names from a counter
    ''' and looks them up with Type.GetField gets Nothing for the skipped number and must handle
    ''' that result.
    ''' </summary>
    Public TS023 As ErrorConfig
    Public TS024 As ErrorConfig
    Public TS025 As ErrorConfig
    Public TS026 As ErrorConfig
    Public TS027 As ErrorConfig
    Public TS028 As ErrorConfig
    Public TS029 As ErrorConfig
    Public TS030 As ErrorConfig
    Public TS031 As ErrorConfig
    Public TS032 As ErrorConfig
    Public TS033_01 As ErrorConfig
    Public TS033_02 As ErrorConfig
    Public TS034 As ErrorConfig
    Public TS035 As ErrorConfig
    Public TS036 As ErrorConfig
    Public TS037 As ErrorConfig
    Public TS038 As ErrorConfig
    Public TS039 As ErrorConfig
    Public TS040 As ErrorConfig
    Public TS041 As ErrorConfig
    Public TS042 As ErrorConfig
    Public TS043 As ErrorConfig
    Public TS044 As ErrorConfig
    Public TS045 As ErrorConfig
    Public TS046 As ErrorConfig
    Public TS047 As ErrorConfig
    Public TS048 As ErrorConfig
    Public TS049 As ErrorConfig
    Public TS050 As ErrorConfig
    Public TS051 As ErrorConfig
    Public TS052 As ErrorConfig
    Public TS053 As ErrorConfig
    Public TS054 As ErrorConfig
    ''' <summary>
    ''' TS055 again has five suffixed fields, _01 through _05. Code that walks the suffixes must
    ''' stop at _05, because no sixth field exists.
    ''' </summary>
    Public TS055_01 As ErrorConfig
    Public TS055_02 As ErrorConfig
    Public TS055_03 As ErrorConfig
    Public TS055_04 As ErrorConfig
    Public TS055_05 As ErrorConfig
    ''' <summary>
    ''' TS056_01 is the only field for its number even though it carries a suffix. A _01 suffix
    ''' therefore does not mean a _02 field exists.
    ''' </summary>
    Public TS056_01 As ErrorConfig
    Public TS057 As ErrorConfig
    Public TS058_01 As ErrorConfig
    Public TS058_02 As ErrorConfig
    Public TS058_03 As ErrorConfig
    Public TS059 As ErrorConfig
    Public TS060 As ErrorConfig
    Public TS061 As ErrorConfig
    Public TS062 As ErrorConfig
    Public TS063 As ErrorConfig
    Public TS064 As ErrorConfig
    ''' <summary>
    ''' The numbering jumps from TS064 to TS066, a second place where a counter-built name finds no
    ''' field.
    ''' </summary>
    Public TS066 As ErrorConfig
    Public TS067 As ErrorConfig
    Public TS068 As ErrorConfig
    Public TS069 As ErrorConfig
    Public TS070 As ErrorConfig
    Public TS071 As ErrorConfig
    Public TS072 As ErrorConfig
    Public TS073 As ErrorConfig
    ''' <summary>
    ''' TS074 is the last field of the system group. The fields after the next heading use the EA
    ''' prefix.
    ''' </summary>
    Public TS074 As ErrorConfig

    'TSプランユニット(需要者別プラン)
    Public EA01_01 As ErrorConfig
    ''' <summary>
    ''' Codes with a _NN suffix are separate fields even when they share a number. Setting EA01_01
    ''' leaves EA01_02 as Nothing.
    ''' </summary>
    Public EA01_02 As ErrorConfig
    ''' <summary>
    ''' EA01 has three suffixed fields. The number of suffixes varies per code, from one for EA03_01
    ''' up to twenty-four for EA14, so the count has to be read from the declarations.
    ''' </summary>
    Public EA01_03 As ErrorConfig
    Public EA02_01 As ErrorConfig
    Public EA02_02 As ErrorConfig
    Public EA02_03 As ErrorConfig
    Public EA02_04 As ErrorConfig
    Public EA02_05 As ErrorConfig
    Public EA02_06 As ErrorConfig
    Public EA02_07 As ErrorConfig
    Public EA02_08 As ErrorConfig
    Public EA02_09 As ErrorConfig
    Public EA02_10 As ErrorConfig
    Public EA02_11 As ErrorConfig
    Public EA02_12 As ErrorConfig
    Public EA02_13 As ErrorConfig
    Public EA02_14 As ErrorConfig
    ''' <summary>
    ''' EA03_01, like TS056_01, is the sole field for its number despite its suffix.
    ''' </summary>
    Public EA03_01 As ErrorConfig
    Public EA04_01 As ErrorConfig
    Public EA04_02 As ErrorConfig
    Public EA04_03 As ErrorConfig
    Public EA04_04 As ErrorConfig
    Public EA04_05 As ErrorConfig
    Public EA04_06 As ErrorConfig
    Public EA04_07 As ErrorConfig
    Public EA04_08 As ErrorConfig
    Public EA04_09 As ErrorConfig
    Public EA05 As ErrorConfig
    Public EA06 As ErrorConfig
    Public EA07 As ErrorConfig
    Public EA08 As ErrorConfig
    Public EA09 As ErrorConfig
    Public EA10 As ErrorConfig
    Public EA11 As ErrorConfig
    Public EA12 As ErrorConfig
    Public EA13_01 As ErrorConfig
    Public EA13_02 As ErrorConfig
    Public EA13_03 As ErrorConfig
    Public EA13_04 As ErrorConfig
    Public EA13_05 As ErrorConfig
    ''' <summary>
    ''' EA14 has the longest suffix run in this class, EA14_01 through EA14_24. Each is a separate
    ''' field that must be assigned on its own before use.
    ''' </summary>
    Public EA14_01 As ErrorConfig
    Public EA14_02 As ErrorConfig
    Public EA14_03 As ErrorConfig
    Public EA14_04 As ErrorConfig
    Public EA14_05 As ErrorConfig
    Public EA14_06 As ErrorConfig
    Public EA14_07 As ErrorConfig
    Public EA14_08 As ErrorConfig
    Public EA14_09 As ErrorConfig
    Public EA14_10 As ErrorConfig
    Public EA14_11 As ErrorConfig
    Public EA14_12 As ErrorConfig
    Public EA14_13 As ErrorConfig
    Public EA14_14 As ErrorConfig
    Public EA14_15 As ErrorConfig
    Public EA14_16 As ErrorConfig
    Public EA14_17 As ErrorConfig
    Public EA14_18 As ErrorConfig
    Public EA14_19 As ErrorConfig
    Public EA14_20 As ErrorConfig
    Public EA14_21 As ErrorConfig
    Public EA14_22 As ErrorConfig
    Public EA14_23 As ErrorConfig
    Public EA14_24 As ErrorConfig
    Public EA15 As ErrorConfig
    Public EA16 As ErrorConfig
    Public EA17 As ErrorConfig
    Public EA18 As ErrorConfig
    Public EA19 As ErrorConfig
    Public EA20_01 As ErrorConfig
    Public EA20_02 As ErrorConfig
    Public EA20_03 As ErrorConfig
    Public EA21 As ErrorConfig
    ''' <summary>
    ''' EA21 is followed directly by EA23. Name-building code must treat EA22 the same way as the
    ''' skipped TS numbers.
    ''' </summary>
    Public EA23 As ErrorConfig
    Public EA24_01 As ErrorConfig
    Public EA24_02 As ErrorConfig
    Public EA24_03 As ErrorConfig
    Public EA24_04 As ErrorConfig
    Public EA24_05 As ErrorConfig
    Public EA24_06 As ErrorConfig
    Public EA24_07 As ErrorConfig
    Public EA25 As ErrorConfig
    Public EA26 As ErrorConfig
    Public EA27_01 As ErrorConfig
    Public EA27_02 As ErrorConfig
    Public EA28_01 As ErrorConfig
    Public EA28_02 As ErrorConfig
    Public EA28_03 As ErrorConfig
    Public EA29_01 As ErrorConfig
    Public EA29_02 As ErrorConfig
    Public EA29_03 As ErrorConfig
    Public EA30_01 As ErrorConfig
    Public EA30_02 As ErrorConfig
    Public EA30_03 As ErrorConfig
    Public EA32 As ErrorConfig
    Public EA33 As ErrorConfig
    Public EA34 As ErrorConfig
    Public EA35 As ErrorConfig
    Public EA36 As ErrorConfig
    Public EA37 As ErrorConfig
    Public EA38 As ErrorConfig
    Public EA39 As ErrorConfig
    Public EA40 As ErrorConfig
    Public EA41 As ErrorConfig
    Public EA42 As ErrorConfig
    Public EA43 As ErrorConfig
    Public EA44_01 As ErrorConfig
    Public EA44_02 As ErrorConfig
    Public EA45 As ErrorConfig
    Public EA46 As ErrorConfig
    Public EA47 As ErrorConfig
    Public EA48 As ErrorConfig
    Public EA55_01 As ErrorConfig
    Public EA55_02 As ErrorConfig
    Public EA56_01 As ErrorConfig
    Public EA56_02 As ErrorConfig
    Public EA56_03 As ErrorConfig
    Public EA57 As ErrorConfig
    Public EA59 As ErrorConfig
    Public EA60 As ErrorConfig
    Public EA61_01 As ErrorConfig
    Public EA61_02 As ErrorConfig
    Public EA62 As ErrorConfig
    Public EA63 As ErrorConfig
    Public EA64 As ErrorConfig
    Public EA65_01 As ErrorConfig
    Public EA65_02 As ErrorConfig
    Public EA66 As ErrorConfig
    Public EA67 As ErrorConfig
    Public EA68 As ErrorConfig
    Public EA69_01 As ErrorConfig
    Public EA69_02 As ErrorConfig
    Public EA70_01 As ErrorConfig
    Public EA70_02 As ErrorConfig
    Public EA71_01 As ErrorConfig
    Public EA71_02 As ErrorConfig
    Public EA71_03 As ErrorConfig
    Public EA71_04 As ErrorConfig
    Public EA71_05 As ErrorConfig
    Public EA71_06 As ErrorConfig
    Public EA71_07 As ErrorConfig
    Public EA71_08 As ErrorConfig
    Public EA71_09 As ErrorConfig
    Public EA71_10 As ErrorConfig
    Public EA72 As ErrorConfig
    Public EA73 As ErrorConfig
    Public EA74 As ErrorConfig
    Public EA75 As ErrorConfig
    Public EA76 As ErrorConfig
    Public EA77 As ErrorConfig
    Public EA78 As ErrorConfig
    Public EA79_01 As ErrorConfig
    Public EA79_02 As ErrorConfig
    Public EA80_01 As ErrorConfig
    Public EA80_02 As ErrorConfig
    Public EA81_01 As ErrorConfig
    Public EA81_02 As ErrorConfig
    Public EA82_01 As ErrorConfig
    Public EA82_02 As ErrorConfig
    Public EA83_01 As ErrorConfig
    Public EA83_02 As ErrorConfig
    Public EA84 As ErrorConfig
    Public EA85 As ErrorConfig
    Public EA87 As ErrorConfig
    Public EA88 As ErrorConfig
    Public EA89 As ErrorConfig
    Public EA90 As ErrorConfig
    ''' <summary>
    ''' EA91 starts at EA91_02, and no EA91_01 field exists. Suffix numbering therefore need not
    ''' begin at _01, and code modelled on other codes must not assume a _01 field.
    ''' </summary>
    Public EA91_02 As ErrorConfig
    Public EA91_03 As ErrorConfig
    Public EA92 As ErrorConfig
    Public EA93 As ErrorConfig
    Public EA94 As ErrorConfig
    Public EA95 As ErrorConfig
    Public EA96 As ErrorConfig
    Public EA97 As ErrorConfig
    Public EA98 As ErrorConfig
    Public EA99 As ErrorConfig

    ''' <summary>
    ''' No heading comment precedes the EB fields. They are still ordinary independent fields with
    ''' no link to the EA fields above.
    ''' </summary>
    Public EB01 As ErrorConfig
    Public EB02_01 As ErrorConfig
    Public EB02_02 As ErrorConfig
    Public EB03 As ErrorConfig
    Public EB04 As ErrorConfig
    Public EB05 As ErrorConfig
    Public EB06 As ErrorConfig
    Public EB07 As ErrorConfig
    Public EB08 As ErrorConfig
    Public EB11 As ErrorConfig

    'TSレート機器ユニット
    Public EE05 As ErrorConfig
    ''' <summary>
    ''' The EE group mixes unsuffixed codes with pairs such as EE21_01 and EE21_02. Each member of a
    ''' pair is independent and can be Nothing while the other is set.
    ''' </summary>
    Public EE06 As ErrorConfig
    Public EE07 As ErrorConfig
    Public EE15 As ErrorConfig
    Public EE16 As ErrorConfig
    Public EE18 As ErrorConfig
    Public EE21_01 As ErrorConfig
    Public EE21_02 As ErrorConfig
    Public EE22 As ErrorConfig
    Public EE24 As ErrorConfig
    Public EE26 As ErrorConfig
    Public EE35_01 As ErrorConfig
    Public EE35_02 As ErrorConfig
    Public EE40_01 As ErrorConfig
    Public EE40_02 As ErrorConfig
    Public EE77 As ErrorConfig
    Public EE78 As ErrorConfig
    Public EE80 As ErrorConfig
    Public EE91 As ErrorConfig
    Public EE92 As ErrorConfig

    'TS出力ユニット
    Public EF14 As ErrorConfig
    ''' <summary>
    ''' All EF fields are unsuffixed, so each EF code here maps to exactly one field.
    ''' </summary>
    Public EF15 As ErrorConfig
    Public EF17 As ErrorConfig
    Public EF31 As ErrorConfig
    Public EF32 As ErrorConfig
    Public EF33 As ErrorConfig
    Public EF34 As ErrorConfig
    Public EF35 As ErrorConfig
    Public EF36 As ErrorConfig
    Public EF37 As ErrorConfig
    Public EF42 As ErrorConfig
    Public EF57 As ErrorConfig
    Public EF58 As ErrorConfig
    Public EF64 As ErrorConfig
    Public EF65 As ErrorConfig
    Public EF66 As ErrorConfig
    Public EF72 As ErrorConfig
    Public EF81 As ErrorConfig
    Public EF82 As ErrorConfig
    Public EF89 As ErrorConfig

    'TS地点(ポイント)ユニット
    Public EG16_01 As ErrorConfig
    ''' <summary>
    ''' EG16 has _01, _03 and _04 but no _02. A counter over suffixes 1 to 4 finds a gap at 2.
    ''' </summary>
    Public EG16_03 As ErrorConfig
    Public EG16_04 As ErrorConfig
    Public EG21 As ErrorConfig

    'TS条項
    Public EJ09 As ErrorConfig
    ''' <summary>
    ''' The EJ fields are all unsuffixed and their numbers are widely spaced, from EJ09 to EJ98.
    ''' </summary>
    Public EJ13 As ErrorConfig
    Public EJ16 As ErrorConfig
    Public EJ25 As ErrorConfig
    Public EJ96 As ErrorConfig
    Public EJ98 As ErrorConfig

    '料金期間ユニット
    Public EK25 As ErrorConfig
    ''' <summary>
    ''' EK50 runs from _01 through _06 and EK98 from _01 through _03. EK25 and EK53 are single
    ''' unsuffixed fields.
    ''' </summary>
    Public EK50_01 As ErrorConfig
    Public EK50_02 As ErrorConfig
    Public EK50_03 As ErrorConfig
    Public EK50_04 As ErrorConfig
    Public EK50_05 As ErrorConfig
    Public EK50_06 As ErrorConfig
    Public EK53 As ErrorConfig
    Public EK98_01 As ErrorConfig
    Public EK98_02 As ErrorConfig
    Public EK98_03 As ErrorConfig

    '供給約款料金メニュー
    Public EL03 As ErrorConfig
    ''' <summary>
    ''' EL04 and EL06 each come as a _01/_02 pair, while EL03, EL05 and EL09 are single fields.
    ''' </summary>
    Public EL04_01 As ErrorConfig
    Public EL04_02 As ErrorConfig
    Public EL05 As ErrorConfig
    Public EL06_01 As ErrorConfig
    Public EL06_02 As ErrorConfig
    Public EL09 As ErrorConfig

    ''' <summary>
    ''' EN20 and the P-prefixed fields below have no heading comment. They are declared exactly like
    ''' the headed groups and behave the same.
    ''' </summary>
    Public EN20 As ErrorConfig
    Public PA30_01 As ErrorConfig
    Public PA30_02 As ErrorConfig
    Public PA33 As ErrorConfig
    Public PA60 As ErrorConfig
    Public PA61 As ErrorConfig
    Public PA65 As ErrorConfig
    Public PA72 As ErrorConfig
    Public PA81 As ErrorConfig
    Public PA83 As ErrorConfig

    ''' <summary>
    ''' PB58 is a _01/_02 pair, while PB45 and PB57 are single fields.
    ''' </summary>
    Public PB45 As ErrorConfig
    Public PB57 As ErrorConfig
    Public PB58_01 As ErrorConfig
    Public PB58_02 As ErrorConfig

    Public PC07 As ErrorConfig

    ''' <summary>
    ''' In the PJ group, PJ67 and PJ69 are suffixed pairs, while PJ63 to PJ66 and PJ68 are single
    ''' fields.
    ''' </summary>
    Public PJ63 As ErrorConfig
    Public PJ64 As ErrorConfig
    Public PJ65 As ErrorConfig
    Public PJ66 As ErrorConfig
    Public PJ67_01 As ErrorConfig
    Public PJ67_02 As ErrorConfig
    Public PJ68 As ErrorConfig
    Public PJ69_01 As ErrorConfig
    Public PJ69_02 As ErrorConfig

    ''' <summary>
    ''' PJ78 stands after a blank line, apart from the other PJ fields. The blank line has no
    ''' effect, and it is an ordinary field of the same class.
    ''' </summary>
    Public PJ78 As ErrorConfig
    Public PK10 As ErrorConfig
    Public PK11_01 As ErrorConfig
    Public PK11_02 As ErrorConfig
    Public PK12 As ErrorConfig
    Public PK13_01 As ErrorConfig
    Public PK13_02 As ErrorConfig
    Public PK15 As ErrorConfig

    ''' <summary>
    ''' Every suffixed code from PP19 through PS90 has exactly _01 and _02. PS94 is the only
    ''' unsuffixed code in this run.
    ''' </summary>
    Public PP19_01 As ErrorConfig
    Public PP19_02 As ErrorConfig
    Public PP20_01 As ErrorConfig
    Public PP20_02 As ErrorConfig
    Public PP84_01 As ErrorConfig
    Public PP84_02 As ErrorConfig
    Public PP86_01 As ErrorConfig
    Public PP86_02 As ErrorConfig
    Public PP88_01 As ErrorConfig
    Public PP88_02 As ErrorConfig
    Public PS88_01 As ErrorConfig
    Public PS88_02 As ErrorConfig
    Public PS90_01 As ErrorConfig
    Public PS90_02 As ErrorConfig
    Public PS94 As ErrorConfig

    ''' <summary>
    ''' PT26, PT27 and PT80 are _01/_02 pairs, and PT56 through PT59 are single fields.
    ''' </summary>
    Public PT26_01 As ErrorConfig
    Public PT26_02 As ErrorConfig
    Public PT27_01 As ErrorConfig
    Public PT27_02 As ErrorConfig
    Public PT56 As ErrorConfig
    Public PT57 As ErrorConfig
    Public PT58 As ErrorConfig
    Public PT59 As ErrorConfig
    Public PT80_01 As ErrorConfig
    Public PT80_02 As ErrorConfig

    ''' <summary>
    ''' Type.GetFields does not guarantee declaration order. Code that enumerates these fields by
    ''' reflection must not rely on the order written here.
    ''' </summary>
    Public PU04 As ErrorConfig
    Public PU05_01 As ErrorConfig
    Public PU05_02 As ErrorConfig
    Public PU98_01 As ErrorConfig
    Public PU98_02 As ErrorConfig
    Public PU99_01 As ErrorConfig
    ''' <summary>
    ''' PU99_02 is the last ErrorConfig field. The Private list declared next can be reached only
    ''' from code inside ErrorConfigList, including its other Partial parts, and is not one of the
    ''' public code fields.
    ''' </summary>
    Public PU99_02 As ErrorConfig


    ''' <summary>
    ''' The list is declared without New, so it is Nothing until an instance is created and
    ''' assigned, and calling Add on it before then throws NullReferenceException.
    ''' </summary>
    Private _EAErrorConfigList As List(Of ErrorConfig)

#End Region

End Class
