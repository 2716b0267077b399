''' <summary>
''' 取込送信関連ユーティリティ関数クラス
''' </summary>
Public Class clsTSUtil

    ''' <summary>
    ''' Separator between jigyoshoNo and the billing prefecture code in HK/TK user ids.
    ''' GetKenCodeByUserId and IsMyselfPrefByKijyunGaitoUserId read that code as the two characters
    ''' after its first occurrence.
    ''' </summary>
    Public Const Hyphen As String = "-"

    ''' <summary>
    ''' Two-letter user id prefixes. In the Create methods the first letter follows SoshinKubun: H
    ''' for Honban, T for Test. ExamineUserIdShubetsu maps the second letter J or K to Jigyosho, D
    ''' to Dairinin and S to Shokuin. Members are compared through ToString, so renaming one changes
    ''' every id built or parsed with it.
    ''' </summary>
    Public Enum UserIdKubun
        HJ
        TJ
        HK
        TK
        HD
        TD
        HS
        TS
    End Enum

    ''' <summary>
    ''' Category returned by ExamineUserIdShubetsu. Jigyosho is the first member and so the enum's
    ''' default value, which that method also yields for ids it cannot classify.
    ''' </summary>
    Public Enum UserIdShubetsu
        Jigyosho
        Dairinin
        Shokuin
        ' 別名：代理人ID（複数事業所のお知らせを扱う）
        UserID_TorneLix = Dairinin
    End Enum

    ' 未処理数を更新するための条件
    Public Const GCstrMISHORI As String = "MISHORI"

    Public Const GCstrT03Error As String = "T03Error"

    ''' <summary>
    ''' Builds a jigyosho user id. Only a kijyun-gaito jigyoshoNo (third digit 4 or 8) with a
    ''' non-empty seikyusakiKenCode can take the K form; every other case takes the plain J form.
    ''' Example: "1340000000" with Honban and "14" gives "HK1340000000-14"; with no ken code it
    ''' gives "HJ1340000000".
    ''' </summary>
    Public Shared Function CreateUserIdForAllJigyosho(jigyoshoNo As String, kubun As SoshinKubun, Optional seikyusakiKenCode As String = Nothing) As String
        Dim userId As String = String.Empty
        ' 事業所番号から利用者IDを生成する
        If IsKijyunGaitoJigyoshoByJigyoshoNo(jigyoshoNo) Then
            ' A missing billing prefecture code falls back to the J form even for kijyun-gaito
            ' jigyosho, because there is no code to append after the hyphen.
            If Not String.IsNullOrEmpty(seikyusakiKenCode) Then
                userId = CreateUserIdForKijyunGaitoJigyosho(jigyoshoNo, seikyusakiKenCode, kubun)
            Else
                userId = CreateUserIdByJigyoshoNo(jigyoshoNo, kubun)
            End If
        Else
            userId = CreateUserIdByJigyoshoNo(jigyoshoNo, kubun)
        End If
        Return userId
    End Function

    ''' <summary>
    ''' Prefixes jigyoshoNo with HJ or TJ according to SoshinKubun. Any other kubun value leaves the
    ''' result as an empty string, and jigyoshoNo itself is not checked.
    ''' </summary>
    Private Shared Function CreateUserIdByJigyoshoNo(jigyoshoNo As String, kubun As SoshinKubun) As String
        Dim userId As String = String.Empty
        ' 事業所番号から利用者IDを生成する
        If kubun = SoshinKubun.Honban Then
            userId = UserIdKubun.HJ.ToString + jigyoshoNo
        ElseIf kubun = SoshinKubun.Test Then
            userId = UserIdKubun.TJ.ToString + jigyoshoNo
        End If
        Return userId
    End Function

    ''' <summary>
    ''' Compares the first two characters of jigyoshoNo with seikyusakiKenCode. Equal codes give the
    ''' J form with no suffix; different codes give HK/TK plus jigyoshoNo, the hyphen and the code.
    ''' Example: "1340000000" with "13" and Test gives "TJ1340000000".
    ''' </summary>
    Private Shared Function CreateUserIdForKijyunGaitoJigyosho(jigyoshoNo As String, seikyusakiKenCode As String, kubun As SoshinKubun) As String
        Dim userId As String = String.Empty
        ' 基準該当事業所の場合、事業所所在地県コードは、事業所番号の頭2桁。
        ' 指定県コード=所在地県コードの場合
        If GetKenCodeByJigyoshoNo(jigyoshoNo) = seikyusakiKenCode Then
            ' 変換(H,T)J+jigyoshoNo(6 byte)
            If kubun = SoshinKubun.Honban Then
                userId = UserIdKubun.HJ.ToString + jigyoshoNo
            ElseIf kubun = SoshinKubun.Test Then
                userId = UserIdKubun.TJ.ToString + jigyoshoNo
            End If
            ' 指定県コード <> 所在地県コードの場合
        Else
            ' 変換(H,T)K+jigyoshoNo(6 byte)-seikyusakiKenCode(2 byte)
            If kubun = SoshinKubun.Honban Then
                userId = UserIdKubun.HK.ToString + jigyoshoNo + Hyphen + seikyusakiKenCode
            ElseIf kubun = SoshinKubun.Test Then
                userId = UserIdKubun.TK.ToString + jigyoshoNo + Hyphen + seikyusakiKenCode
            End If
        End If
        Return userId
    End Function

    ''' <summary>
    ''' Returns the first two characters. A Nothing input, or one shorter than two characters, makes
    ''' Substring throw and comes back as an empty string.
    ''' </summary>
    Public Shared Function GetKenCodeByJigyoshoNo(jigyoshoNo As String) As String
        Dim ken As String = String.Empty
        Try
            ken = jigyoshoNo.Substring(0, 2)
        Catch ex As Exception
            ken = String.Empty
        End Try
        Return ken
    End Function

    ''' <summary>
    ''' For HK/TK ids the code is read after the hyphen, giving the billing prefecture. For every
    ''' other prefix it is characters 3-4, the jigyoshoNo's own prefecture. Example:
    ''' "HK1340000000-14" gives "14" and "HJ1340000000" gives "13". Any input that makes Substring
    ''' throw yields an empty string.
    ''' </summary>
    Public Shared Function GetKenCodeByUserId(userId As String) As String
        Dim ken As String = String.Empty
        Try
            Dim kubun As String = userId.Substring(0, 2)
            If kubun = UserIdKubun.HK.ToString OrElse kubun = UserIdKubun.TK.ToString Then
                ' 事業所番号（指定県コード）
                ken = userId.Substring(userId.IndexOf(Hyphen) + 1, 2)
            Else
                ' 事業所番号（事業所所在地県コード）
                ken = userId.Substring(2, 2)
            End If
        Catch ex As Exception
            ken = String.Empty
        End Try
        Return ken
    End Function

    ''' <summary>
    ''' Reads the third character of jigyoshoNo as the jigyosho kubun. Digits 1-8 are returned
    ''' unchanged and any other character gives an empty string. Nothing, or an input shorter than
    ''' three characters, gives Nothing; GetServiceByJigyoshoNo and
    ''' IsKijyunGaitoJigyoshoByJigyoshoNo treat that the same as an unknown kubun.
    ''' </summary>
    Public Shared Function GetJigyoshoKubunByJigyoshoNo(jigyoshoNo As String) As String
        Dim jigyoshoKubun As String
        Try
            Dim kubun As String = jigyoshoNo.Substring(2, 1)
            Dim JigyoshoKubun1 As String = ""
            If "1".Equals(kubun) Then
                JigyoshoKubun1 = "1"
            ElseIf "2".Equals(kubun) Then
                JigyoshoKubun1 = "2"
            ElseIf "3".Equals(kubun) Then
                JigyoshoKubun1 = "3"
            ElseIf "4".Equals(kubun) Then
                JigyoshoKubun1 = "4"
            ElseIf "5".Equals(kubun) Then
                JigyoshoKubun1 = "5"
            ElseIf "6".Equals(kubun) Then
                JigyoshoKubun1 = "6"
            ElseIf "7".Equals(kubun) Then
                JigyoshoKubun1 = "7"
            ElseIf "8".Equals(kubun) Then
                JigyoshoKubun1 = "8"
            End If
            jigyoshoKubun = JigyoshoKubun1
        Catch ex As Exception
            jigyoshoKubun = Nothing
        End Try
        Return jigyoshoKubun
    End Function

    ''' <summary>
    ''' Maps kubun 1-4 to J, 5, 7 and 8 to K, and 6 to L. An unknown or unreadable kubun also falls
    ''' to J.
    ''' </summary>
    Public Shared Function GetServiceByJigyoshoNo(jigyoshoNo As String) As WorkMode
        Dim service As WorkMode
        Select Case GetJigyoshoKubunByJigyoshoNo(jigyoshoNo)
            Case "1", "2", "3", "4"
                service = WorkMode.J
            Case "5", "7", "8"
                service = WorkMode.K
            Case "6"
                service = WorkMode.L
            Case Else
                service = WorkMode.J
        End Select
        Return service
    End Function

    ''' <summary>
    ''' True only for kubun 4 or 8, the two kijyun-gaito categories named in
    ''' GetJigyoshoShuruiMeiByJigyoshoKubun.
    ''' </summary>
    Public Shared Function IsKijyunGaitoJigyoshoByJigyoshoNo(jigyoshoNo As String) As Boolean
        Dim result As Boolean = False
        Dim kubun As String = GetJigyoshoKubunByJigyoshoNo(jigyoshoNo)
        If kubun = "4" OrElse kubun = "8" Then
            ' 基準該当事業所
            result = True
        Else
            result = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Works from an id rather than a number. The id must be at least 12 characters long and carry
    ''' a jigyosho prefix; characters 3-12 are then treated as the 10-character jigyoshoNo. Example:
    ''' "HK1340000000-14" yields "1340000000", whose third digit 4 makes the result True.
    ''' </summary>
    Public Shared Function IsKijyunGaitoJigyoshoByUserId(userId As String) As Boolean
        Dim result As Boolean = False
        ' eg, HJ2300000A20
        If userId.Length < 12 Then
            result = False
        ElseIf ExamineUserIdShubetsu(userId) <> UserIdShubetsu.Jigyosho Then
            result = False
        Else
            result = IsKijyunGaitoJigyoshoByJigyoshoNo(userId.Substring(2, 10))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Classifies an id by its two-character prefix. A Nothing or one-character id returns Nothing,
    ''' which for this enum is Jigyosho. An unmatched prefix leaves shubetsu at its default, also
    ''' Jigyosho. Callers that must tell these apart, such as IsKijyunGaitoJigyoshoByUserId, add
    ''' their own length check.
    ''' </summary>
    Public Shared Function ExamineUserIdShubetsu(userId As String) As UserIdShubetsu
        Dim shubetsu As UserIdShubetsu
        Dim kubun As String = String.Empty
        Try
            kubun = userId.Substring(0, 2)
        Catch ex As Exception
            Return Nothing
        End Try
        Select Case kubun
            Case UserIdKubun.HJ.ToString, UserIdKubun.HK.ToString,
                 UserIdKubun.TJ.ToString, UserIdKubun.TK.ToString
                ' 事業所ID
                shubetsu = UserIdShubetsu.Jigyosho
            Case UserIdKubun.HD.ToString, UserIdKubun.TD.ToString
                ' 代理人ID
                shubetsu = UserIdShubetsu.Dairinin
            Case UserIdKubun.HS.ToString, UserIdKubun.TS.ToString
                ' 職員ID
                shubetsu = UserIdShubetsu.Shokuin
        End Select
        Return shubetsu
    End Function

    ''' <summary>
    ''' Reports whether a kijyun-gaito jigyosho id belongs to its own prefecture. Ids that are not
    ''' kijyun-gaito return False before any parsing. HJ/TJ ids return True without further checks.
    ''' HK/TK ids compare characters 3-4 with the two characters after the hyphen, so
    ''' "HK1340000000-13" is True and "HK1340000000-14" is False.
    ''' </summary>
    Public Shared Function IsMyselfPrefByKijyunGaitoUserId(userid As String) As Boolean
        If Not IsKijyunGaitoJigyoshoByUserId(userid) Then
            Return False
        End If
        Dim kubun As String = String.Empty
        Try
            kubun = userid.Substring(0, 2)
        Catch ex As Exception
            Return False
        End Try
        Dim result As Boolean
        If kubun = UserIdKubun.HK.ToString OrElse kubun = UserIdKubun.TK.ToString Then
            Dim jigyoshoNoKenCode As String = userid.Substring(2, 2)
            Dim seikyusakiKenCode As String = userid.Substring(userid.IndexOf(Hyphen) + 1, 2)
            If jigyoshoNoKenCode = seikyusakiKenCode Then
                result = True
            Else
                result = False
            End If
        Else
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the display name for kubun 1-8. Any other value, including Nothing, gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetJigyoshoShuruiMeiByJigyoshoKubun(jigyoshoKubun As String) As String
        Dim JigyoshoShuruiMei As String = String.Empty
        Try
            If "1".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害福祉サービス(指定事業所)(ＧＨ・相談支援事業所を除く)"
            ElseIf "2".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害福祉サービス(指定事業所)(ＧＨ)"
            ElseIf "3".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害福祉サービス(指定事業所)(相談支援事業所)"
            ElseIf "4".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害福祉サービス(基準該当事業所)"
            ElseIf "5".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害児支援(指定事業所)(障害児相談支援事業所を除く)"
            ElseIf "6".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "地域生活支援事業"
            ElseIf "7".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害児支援(指定事業所)(障害児相談支援事業所)"
            ElseIf "8".Equals(jigyoshoKubun) Then
                JigyoshoShuruiMei = "障害児支援(基準該当事業所)"
            End If
            Return JigyoshoShuruiMei
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Valid kubun values are exactly the single-digit strings "1" to "8". GetDataTypeName uses
    ''' this as its guard.
    ''' </summary>
    Public Shared Function IsJigyoshoKubun(jigyoshoKubun As String) As Boolean
        Select Case jigyoshoKubun
            Case "1",
                 "2",
                 "3",
                 "4",
                 "5",
                 "6",
                 "7",
                 "8"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 都道府県名から都道府県コードを取得する
    ''' </summary>
    ''' <param name="todofukenName"></param>
    ''' <returns></returns>
    Public Shared Function GetTodofukenCodeByTodofukenName(todofukenName As String) As String
        Dim todofukenCode As String = String.Empty
        ' The table is rebuilt on every call, and the name is placed between single quotes in the
        ' filter exactly as given. If several rows matched, the loop would keep the last one; no
        ' match returns an empty string.
        Dim dataRows As DataRow() = CreateTodofukenDataTable().Select("TodofukenName = '" + todofukenName + "'")
        For Each dataRow As DataRow In dataRows
            todofukenCode = CType(dataRow("TodofukenCode"), String)
        Next
        Return todofukenCode
    End Function

    ''' <summary>
    ''' 都道府県コードから都道府県名を取得する
    ''' </summary>
    ''' <param name="todofukenCode"></param>
    ''' <returns></returns>
    Public Shared Function GetTodofukenNameByTodofukenCode(todofukenCode As String) As String
        Dim todofukenName As String = String.Empty
        ' Reverse of the lookup above. The code must be in the two-digit form the table stores,
        ' for example "01", not "1".
        Dim dataRows As DataRow() = CreateTodofukenDataTable().Select("TodofukenCode = '" + todofukenCode + "'")
        For Each dataRow As DataRow In dataRows
            todofukenName = CType(dataRow("TodofukenName"), String)
        Next
        Return todofukenName
    End Function

    ''' <summary>
    ''' 都道府県一覧データテーブル生成
    ''' </summary>
    ''' <returns name="dataTable">データテーブル</returns>
    Public Shared Function CreateTodofukenDataTable() As DataTable
        Dim dataTable As New DataTable
        dataTable.Columns.Add("TodofukenCode")
        dataTable.Columns.Add("TodofukenName")
        For Each code As Todofuken In [Enum].GetValues(GetType(Todofuken))
            Dim dr As DataRow = dataTable.NewRow
            ' 都道府県コード
            dr("TodofukenCode") = CInt(code).ToString("00")
            ' 都道府県名
            dr("TodofukenName") = clsLabeledEnumAttribute.GetLabel(code)
            dataTable.Rows.Add(dr)
        Next
        Return dataTable
    End Function

    ''' <summary>
    ''' 変更情報ID重複確認等のためのWorkModeを抽出する
    ''' </summary>
    ''' <param name="changeInfoId">変更情報ID</param>
    ''' <returns></returns>
    Public Shared Function GetWorkMode(changeInfoId As String) As WorkMode
        Dim changeInfoWorkMode As String
        Dim rtnWorkMode As WorkMode
        ' Only the first character matters: J, K or L selects that mode. An empty id or any other
        ' first character defaults to J, the same default GetServiceByJigyoshoNo uses.
        If changeInfoId.Length < 1 Then
            rtnWorkMode = WorkMode.J
        Else
            changeInfoWorkMode = changeInfoId.Substring(0, 1)
            Select Case changeInfoWorkMode
                Case "J"
                    rtnWorkMode = WorkMode.J
                Case "K"
                    rtnWorkMode = WorkMode.K
                Case "L"
                    rtnWorkMode = WorkMode.L
                Case Else
                    rtnWorkMode = WorkMode.J
            End Select
        End If
        Return rtnWorkMode
    End Function

    ''' <summary>
    ''' 情報種別名 n（Label2の値）から情報種別 を取得する
    ''' </summary>
    ''' <param name="strName">情報種別名（Label2の値）</param>
    ''' <returns>Enumeration：情報種別</returns>
    ''' <remarks></remarks>
    Public Shared Function FindJohoShubetsuByLabel2Name(ByVal strName As String) _
                                           As JohoShubetsu?
        ' Scans JohoShubetsu members in ascending value order and returns the first whose Label2
        ' equals strName exactly, including case. No match returns Nothing.
        For Each item As JohoShubetsu In [Enum].GetValues(GetType(JohoShubetsu))
            If clsLabeledEnumAttribute.GetLabel2(item).Equals(strName) Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' データタイプ n から情報種別 を取得する
    ''' </summary>
    ''' <param name="enmDataType">Enumeration：DataType</param>
    ''' <returns>Enumeration：情報種別</returns>
    ''' <remarks></remarks>
    Public Shared Function GetJohoShubetsuByDataType(ByVal enmDataType As DataType) _
                                                    As JohoShubetsu
        ' Links the two enums through shared Label2 text: the DataType's Label2 is looked up among
        ' the JohoShubetsu Label2 values.
        Dim strJohoShubetsu As String = clsLabeledEnumAttribute.GetLabel2(enmDataType)
        Return FindJohoShubetsuByLabel2Name(strJohoShubetsu)
    End Function

    ''' <summary>
    ''' データタイプ n から情報種別 を取得する
    ''' </summary>
    ''' <param name="strDataType">データタイプ</param>
    ''' <returns>Enumeration：情報種別</returns>
    ''' <remarks></remarks>
    Public Shared Function GetJohoShubetsuByDataType(ByVal strDataType As String) As JohoShubetsu?
        ' Accepts only an exact, case-sensitive DataType member name. Anything else returns
        ' Nothing without calling Enum.Parse.
        Dim iDataTypeIndex = New ArrayList([Enum].GetNames(GetType(DataType))).Contains(strDataType)
        If iDataTypeIndex Then
            Dim enmDataType As DataType = [Enum].Parse(GetType(DataType), strDataType)
            Dim strJohoShubetsu As String = clsLabeledEnumAttribute.GetLabel2(enmDataType)
            Return FindJohoShubetsuByLabel2Name(strJohoShubetsu).Value
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 識別番号（Enum）から情報種別（Enum）を取得する
    ''' </summary>
    ''' <param name="strShikibetsuBango">識別番号（Enum型）</param>
    ''' <returns>Enumeration：情報種別</returns>
    ''' <remarks></remarks>
    Public Shared Function GetJohoShubetsuByShikibetsuBango( _
        ByVal strShikibetsuBango As ShikibetsuBango) As JohoShubetsu
        ' Uses the same Label2 link as the DataType overload, starting from a ShikibetsuBango
        ' member.
        Dim strJohoShubetsu As String = clsLabeledEnumAttribute.GetLabel2(strShikibetsuBango)
        Return FindJohoShubetsuByLabel2Name(strJohoShubetsu)
    End Function

    ''' <summary>
    ''' 識別番号（数字列）から情報種別（Enum）を取得する
    ''' </summary>
    ''' <param name="strShikibetsuBango">識別番号（数字列）</param>
    ''' <returns>Enumeration：情報種別</returns>
    ''' <remarks></remarks>
    Public Shared Function GetJohoShubetsuByShikibetsuBango( _
        ByVal strShikibetsuBango As String) As JohoShubetsu?
        Try
            ' Enum.Parse accepts a member name or a numeric string. Any failure, including Nothing
            ' or an unknown name, returns Nothing.
            Dim enmShikibetsuBango As ShikibetsuBango = [Enum].Parse( _
            GetType(ShikibetsuBango), strShikibetsuBango)
            Return GetJohoShubetsuByShikibetsuBango(enmShikibetsuBango)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 識別番号の上2桁（情報種別網羅番号）よりiLisに含まれるDataType n を取得する
    ''' </summary>
    ''' <param name="shikibetsuNo">識別番号（数字列）</param>
    ''' <returns>Enumeration：DataType</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataType(ByVal shikibetsuNo As String) As String
        ' 指定された識別番号の左2文字を取得し、iLisに含まれるDataType nを取得
        Return Left(shikibetsuNo, 2) & "1"
    End Function

    ''' <summary>
    ''' iLisに含まれるデータタイプ nから取込送信画面に表示する
    ''' データタイプ名を取得する
    ''' </summary>
    ''' <param name="enmDataType">Enumeration：DataType</param>
    ''' <returns>データタイプ名</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataTypeName(
        ByVal enmDataType As DataType, ByVal strJigyoshoKubun As String) As String
        ' An invalid kubun empties the whole name, not just the special cases below.
        If Not clsTSUtil.IsJigyoshoKubun(strJigyoshoKubun) Then
            Return String.Empty
        End If

        ' Starts from the DataType's label. Only J31 with kubun 4 and K31 with kubun 8 replace it
        ' with the 特例 names; every other pair keeps the label.
        Dim strDataTypeText As String = clsLabeledEnumAttribute.GetLabel(enmDataType)

        Select Case enmDataType

            ' J31:[J]基準該当事業所に基づいて生成された請求書
            Case DataType.J31
                If strJigyoshoKubun.Equals("4") Then
                    strDataTypeText = "特例計画相談支援給付費請求書情報"
                End If
            Case DataType.K31
                If strJigyoshoKubun.Equals("8") Then
                    strDataTypeText = "特例障害児相談支援給付費請求書情報"
                End If
        End Select

        Return strDataTypeText
    End Function

    ''' <summary>
    ''' iLisに含まれるデータタイプ nから取込送信画面に表示する
    ''' データタイプ名を取得する
    ''' </summary>
    ''' <param name="strDataType">データタイプ</param>
    ''' <returns>データタイプ名</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataTypeName(
        ByVal strDataType As String, ByVal strJigyoshoNo As String) As String
        Try
            ' Resolves both arguments before delegating. strDataType must parse as a DataType, and
            ' the kubun comes from the third digit of strJigyoshoNo. A parse failure or any other
            ' exception returns an empty string.
            Return GetDataTypeName(
                CType([Enum].Parse(GetType(DataType), strDataType), DataType),
                GetJigyoshoKubunByJigyoshoNo(strJigyoshoNo))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 識別番号iLisの識別番号を基に
    ''' 取込送信画面に表示する交換情報識別番号の名称を取得する
    ''' </summary>
    ''' <param name="strShikibetsuBango">識別番号</param>
    ''' <returns>交換情報識別番号名称</returns>
    ''' <remarks></remarks>
    Public Shared Function GetKokanJohoShikibetsuBangoName(
        ByVal strShikibetsuBango As String) As String
        Try
            ' Returns the label of the ShikibetsuBango member named, or numbered, by the string.
            ' Parse failures give an empty string.
            Return clsLabeledEnumAttribute.GetLabel(CType([Enum].Parse(GetType(ShikibetsuBango), strShikibetsuBango), ShikibetsuBango))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' サービス種類コード（edi_service_code）から
    ''' サービス種類 (スタティック・リスト: service_code_n) 文字列を取得
    ''' </summary>
    ''' <param name="serviceShuruiCode">サービス種類コード</param>
    ''' <returns>サービス種類の名称</returns>
    ''' <remarks></remarks>
    Public Shared Function GetServiceShuruiMei(
        ByVal serviceShuruiCode As String, ByVal service As WorkMode) As String
        Dim intServiceShuruiCode As Integer
        ' Non-numeric codes return an empty string. A numeric code such as "022" parses to 22 and
        ' must be defined in the enum for the given WorkMode to return its label. Undefined
        ' values, and any WorkMode other than J, K or L, also return an empty string.
        If Integer.TryParse(serviceShuruiCode, intServiceShuruiCode) Then
            Select Case service
                Case WorkMode.J
                    If [Enum].IsDefined(GetType(ServiceShuruiJ), intServiceShuruiCode) Then
                        Return clsLabeledEnumAttribute.GetLabel(CType(intServiceShuruiCode, ServiceShuruiJ))
                    End If
                Case WorkMode.K
                    If [Enum].IsDefined(GetType(ServiceShuruiK), intServiceShuruiCode) Then
                        Return clsLabeledEnumAttribute.GetLabel(CType(intServiceShuruiCode, ServiceShuruiK))
                    End If
                Case WorkMode.L
                    If [Enum].IsDefined(GetType(ServiceShuruiL), intServiceShuruiCode) Then
                        Return clsLabeledEnumAttribute.GetLabel(CType(intServiceShuruiCode, ServiceShuruiL))
                    End If
            End Select
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' 検査用のチェックデジットを取得する
    ''' </summary>
    ''' <param name="astrValue">対象文字列</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 後方優先10桁牛乳瓶ウエイト３方式
    ''' </remarks>
    Public Shared Function GetCheckDigitOfM10W3(ByVal astrValue As String) As Integer?
        Dim iStart As Integer = 0
        Dim strTemp As String = String.Empty
        Dim iSum As Integer = 0
        Dim iSum2 As Integer = 0
        Dim iMod As Integer = 0
        Dim COINT_WEIGHT As Integer = 3

        '半角数字以外の時，チェックデジットの桁数でない時エラー
        If Not clsValidate.gfnChkDigit(astrValue) Then Return Nothing

        Dim wLongTemp As Long = 0
        ' After the format check, the value must parse as a Long and must not be zero.
        If Not Long.TryParse(astrValue, wLongTemp) Then Return Nothing
        ' チェック用番号が0
        If wLongTemp = 0 Then Return Nothing
        ' The length is checked on the parsed number, so a leading zero fails. For example,
        ' "0123456789" becomes 123456789, which has 9 digits and returns Nothing.
        If CStr(wLongTemp).Length <> 10 Then Return Nothing

        iSum = 0
        strTemp = CStr(wLongTemp)
        ' iStart is always 10 here, so positions count from the right. The odd loop reads
        ' positions 10, 8, 6, 4 and 2; the even loop reads 9, 7, 5, 3 and 1.
        iStart = Len(strTemp)

        '後方優先の奇数桁の集計
        For i As Integer = iStart To 1 Step -2
            iSum += CInt(Mid(strTemp, i, 1))
        Next

        ' The weight of 3 applies only to digits in odd positions counted from the right.
        iSum = iSum * COINT_WEIGHT

        '後方優先の偶数桁の集計
        For i As Integer = (iStart - 1) To 1 Step -2
            iSum2 += CInt(Mid(strTemp, i, 1))
        Next

        iSum = iSum + iSum2


        ' Example: for "1234567890" the odd digits are 0+8+6+4+2=20, times 3 gives 60. Adding the
        ' even digits 9+7+5+3+1=25 gives 85. Then 85 mod 10 is 5, so the check digit is 10-5=5.
        iMod = iSum Mod 10

        ' A remainder of 0 yields 0 rather than 10, which keeps the digit in the range 0-9.
        If iMod = 0 Or iSum = 10 Then
            Return 0
        Else
            Return 10 - iMod
        End If
    End Function

    ''' <summary>
    ''' Finds an embedded resource whose full manifest name contains fileName, so the namespace
    ''' prefix need not be known. If several names contain it, the last one in the list wins; no
    ''' match returns Nothing. The caller owns the returned stream and disposes it.
    ''' </summary>
    Public Shared Function GetResourceByResourceName(fileName As String) As IO.Stream
        ' 自分自身のアセンブリを取得
        Dim asm As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' アセンブリに埋め込まれているすべてのリソース名を取得
        Dim resourceNames As String() = asm.GetManifestResourceNames()

        ' TheNameSpace.hoge.pngなのか、hoge.pngなのか分からないので、"hoge.png"をキーに取得する
        Dim targetResourceName As String = String.Empty
        For Each resourceName As String In resourceNames
            If resourceName.Contains(fileName) Then
                targetResourceName = resourceName
            End If
        Next
        ' リソースのストリームを取得する
        If (Not String.IsNullOrEmpty(targetResourceName)) Then
            Return asm.GetManifestResourceStream(targetResourceName)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' MAX関数の検索結果データの1行目データを取得
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="dataTable"></param>
    ''' <param name="columnName">MAXの値を取得したいカラム名</param>
    ''' <returns>MAX関数の検索結果データの1行目データ</returns>
    Public Shared Function GetMaxRowData(Of T As DataRow)(dataTable As DataTable, columnName As String) As T
        ' Select時にMAX関数を使用する
        Dim rows As DataRow() = dataTable.Select(columnName + " = MAX(" + columnName + ")")
        ' The filter uses DataTable's MAX aggregate, so every row whose value equals the column
        ' maximum matches, and the first row returned is used. An empty result returns Nothing.
        ' columnName is inserted unquoted, so it must be a valid column name in a filter
        ' expression.
        If rows.Length >= 1 Then
            Return rows(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' MIN関数の検索結果データの1行目データを取得
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="dataTable"></param>
    ''' <param name="columnName">MINの値を取得したいカラム名</param>
    ''' <returns>MIN関数の検索結果データの1行目データ</returns>
    Public Shared Function GetMinRowData(Of T As DataRow)(dataTable As DataTable, columnName As String) As T
        ' Select時にMIN関数を使用する
        Dim rows As DataRow() = dataTable.Select(columnName + " = MIN(" + columnName + ")")
        ' Works the same way as GetMaxRowData using MIN, and ties also resolve to the first row
        ' returned.
        If rows.Length >= 1 Then
            Return rows(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' 先頭半角スペース削除
    ''' </summary>
    ''' <param name="asValue"></param>
    ''' <returns></returns>
    Public Shared Function TrimLeftHalf(ByVal asValue As String) As String
        ' Nothing and empty strings come back unchanged. Only ASCII spaces are removed; tabs and
        ' full-width spaces stay.
        If String.IsNullOrEmpty(asValue) Then
            Return asValue
        End If
        Return Text.RegularExpressions.Regex.Replace(asValue, "^ +", "")
    End Function

    ''' <summary>
    ''' 後尾半角スペース削除
    ''' </summary>
    ''' <param name="asValue"></param>
    ''' <returns></returns>
    Public Shared Function TrimRightHalf(ByVal asValue As String) As String
        ' Mirrors TrimLeftHalf at the end of the string, with the same Nothing and empty handling.
        If String.IsNullOrEmpty(asValue) Then
            Return asValue
        End If
        Return Text.RegularExpressions.Regex.Replace(asValue, " +$", "")
    End Function

    ''' <summary>
    ''' 先頭と後尾半角スペース削除
    ''' </summary>
    ''' <param name="asValue"></param>
    ''' <returns></returns>
    Public Shared Function TrimHalf(ByVal asValue As String) As String
        ' Trims the left side, then the right. An all-space string becomes empty.
        Return TrimRightHalf(TrimLeftHalf(asValue))
    End Function

    ''' <summary>
    ''' Windows8以降かを判定します
    ''' </summary>
    ''' <returns>True:Windows8以降</returns>
    ''' <remarks>
    ''' Windows8は6.2で導入されました
    ''' Windows8.1,10,11は、Microsoft Twitterの下記記載により6.2と判定されます
    ''' https://twitter.com/Microsoft/status/795997336361345025?lang=en
    ''' </remarks>
    Public Shared Function IsAfterWindows8() As Boolean

        Dim isAfter As Boolean = False

        ' OS情報の取得
        Dim os As OperatingSystem = Environment.OSVersion

        ' Only NT-platform versions are examined; any other platform returns False.
        If os.Platform = PlatformID.Win32NT Then
            ' Windows NT系、XP 以降ならば以下に入る
            Select Case os.Version.Major

                ' Splits on the major version. Below 6 stays False, 6 needs minor 2 or higher (6.2
                ' is Windows 8), and above 6 is True.
                Case Is < 6
                    ' XPなど6.0未満は対象外

                Case 6
                    ' 6.0 Vista, 6.1 7， 6.2 8
                    If Not (os.Version.Minor < 2) Then
                        ' Windows 8
                        isAfter = True
                    End If

                Case Is > 6
                    'Windows 10以降
                    isAfter = True

            End Select

        End If

        Return isAfter

    End Function

End Class
