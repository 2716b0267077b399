' Reads fields out of user IDs and office numbers by fixed character positions, builds GET URIs on
' clsConstNetwork.URL, and prepares network error dialogs and exceptions. The office-type check
' runs as a chain: IsKijyunGaitoJigyoshoByUserId asks ExamineUserIdShubetsu for the ID's type,
' cuts ten characters out of the ID and passes them to IsKijyunGaitoJigyoshoByJigyoshoNo, which
' reads the type digit through GetJigyoshoKubunByJigyoshoNo.
Option Strict On
Option Explicit On

Imports System.Net

Public Class clsCMUtil
    Public Const Hyphen As String = "-"

    ''' <summary>利用者IDから都道府県コードを取得します</summary>
    ''' <param name="userId">利用者ID</param>
    ''' <returns>都道府県コード(取得できない場合は空文字を返す)</returns>
    Public Shared Function GetKenCodeByUserId(ByVal userId As String) As String
        ' A null ID, or one too short for the slice, throws inside the Try, and this empty string
        ' is what gets returned.
        Dim KenCd As String = String.Empty

        Try
            Dim kubun = userId.Substring(0, 2)

            ' Enum ToString gives the member name, so the prefix is matched against the literal
            ' text "HK" and "TK". Those IDs carry the code after the first hyphen, e.g.
            ' "HK...-27..." gives "27". Every other ID uses characters 2 and 3, e.g. "HJ27..."
            ' gives "27".
            If kubun = UserIdKubun.HK.ToString OrElse kubun = UserIdKubun.TK.ToString Then
                KenCd = userId.Substring(userId.IndexOf(Hyphen) + 1, 2)
            Else
                KenCd = userId.Substring(2, 2)
            End If

        Catch ex As Exception
            KenCd = String.Empty
        End Try

        Return KenCd

    End Function

    ''' <summary>
    ''' 事業所番号から事業所区分を取得する
    ''' </summary>
    ''' <param name="jigyoshoNo">事業所番号</param>
    ''' <returns>事業所区分の数値が返ってくる文字列</returns>
    Public Shared Function GetJigyoshoKubunByJigyoshoNo(ByVal jigyoshoNo As String) As String
        ' Only the third character (index 2) is read, and this slice is outside the Try, so a null
        ' or shorter number throws to the caller.
        Dim kubun As String = jigyoshoNo.Substring(2, 1)
        ' Stays empty when that character is not a digit from 1 to 8; otherwise the same digit is
        ' returned as text.
        Dim KubunString As String = ""
        Try
            If "1".Equals(kubun) Then       '総合事業所（地域統括）
                KubunString = "1"
            ElseIf "2".Equals(kubun) Then   '総合事業所（共同支店）
                KubunString = "2"
            ElseIf "3".Equals(kubun) Then   '総合事業所（団体所属）
                KubunString = "3"
            ElseIf "4".Equals(kubun) Then   '総合事業所（基準該当）
                KubunString = "4"

            ElseIf "5".Equals(kubun) Then   '個人事業所（地域統括）
                KubunString = "5"
            ElseIf "6".Equals(kubun) Then   '個人事業所（共同支店）
                KubunString = "6"
            ElseIf "7".Equals(kubun) Then   '個人事業所（団体所属）
                KubunString = "7"
            ElseIf "8".Equals(kubun) Then   '個人事業所（基準該当）
                KubunString = "8"
            End If
            Return KubunString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>基準該当事業所ならTrue</summary>
    ''' <param name='jigyoshoNo'>判定する事業所番号</param>
    ''' <returns>true判定可能false判定不能</returns>
    Public Shared Function IsKijyunGaitoJigyoshoByJigyoshoNo(ByVal jigyoshoNo As String) As Boolean
        Dim GaitoJigyosho As Boolean = False

        Dim JigyoshoKubun As String = GetJigyoshoKubunByJigyoshoNo(jigyoshoNo)

        ' Codes "4" and "8" are the two 基準該当 entries above. "1240000000" has "4" at index 2 and
        ' gives True, while an empty code gives False.
        If JigyoshoKubun = "4" OrElse JigyoshoKubun = "8" Then
            '基準該当事業所
            GaitoJigyosho = True
        Else
            '一般事業所
            GaitoJigyosho = False
        End If
        Return GaitoJigyosho
    End Function

    ''' <summary>基準該当事業所ならTrue</summary>
    ''' <param name='userId'>判定する利用者ID</param>
    ''' <returns>true判定可能false判定不能</returns>
    Public Shared Function IsKijyunGaitoJigyoshoByUserId(ByVal userId As String) As Boolean
        ' userId must not be Nothing, since its Length is read directly; IDs under 12 characters
        ' are answered False.
        Dim GaitoJigyosho As Boolean = False

        '未確定のユーザIDの場合判定はif文で対応
        If userId.Length < 12 Then
            '不明
            GaitoJigyosho = False
        Else
            If ExamineUserIdShubetsu(userId) <> UserIdShubetsu.Jigyosho Then
                '判定できない場合（不明）
                GaitoJigyosho = False
            Else
                ' Characters 2 to 11 form the office number, so the ID's fifth character decides:
                ' "HJ1240000000" passes "1240000000" and gives True.
                GaitoJigyosho = IsKijyunGaitoJigyoshoByJigyoshoNo(userId.Substring(2, 10))
            End If
        End If
        Return GaitoJigyosho
    End Function

    ''' <summary>
    ''' 利用者区分の定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum UserIdKubun
        ''' <summary>
        ''' Code compares ID prefixes with these members' ToString text, so renaming a member
        ''' changes which IDs match.
        ''' </summary>
        HJ
        TJ
        HK
        TK
        HD
        TD
        HS
        TS
    End Enum

    ''' <summary>利用者ID種別</summary>
    Public Enum UserIdShubetsu
        Jigyosho
        Dairinin
        Shokuin
    End Enum

    ''' <summary>
    ''' 利用者区分から利用者ID種別を取得する
    ''' </summary>
    ''' <param name="userId">チェックする利用者区分</param>
    ''' <returns>利用者ID種別</returns>
    ''' <remarks></remarks>
    Public Shared Function ExamineUserIdShubetsu(ByVal userId As String) As UserIdShubetsu
        Dim kubun As String = String.Empty
        Try
            kubun = userId.Substring(0, 2)
        Catch ex As Exception
            Exit Function
        End Try

        ' HJ, HK, TJ and TK map to Jigyosho, HD and TD to Dairinin, and HS and TS to Shokuin;
        ' matching is exact, case-sensitive text.
        Select Case kubun
            Case UserIdKubun.HJ.ToString,
                UserIdKubun.HK.ToString,
                 UserIdKubun.TJ.ToString,
                  UserIdKubun.TK.ToString
                Return UserIdShubetsu.Jigyosho
            Case UserIdKubun.HD.ToString,
                UserIdKubun.TD.ToString
                Return UserIdShubetsu.Dairinin
            Case UserIdKubun.HS.ToString,
                UserIdKubun.TS.ToString
                Return UserIdShubetsu.Shokuin
        End Select
    End Function

    ''' <summary>Baseテールを取得する</summary>
    ''' <param name="param">Baseテール用ディクショナリ</param>
    ''' <returns>URI</returns>
    Public Shared Function gfnCreateUriForGet(ByVal param As Dictionary(Of String, String)) As Uri
        ' Builds the base URL, then "?", then key=value pairs joined by "&" in the dictionary's
        ' enumeration order, inserted as given. {a:1, b:2} gives URL?a=1&b=2, and an empty
        ' dictionary leaves a trailing "?".
        Dim SBaseTail As Text.StringBuilder = New Text.StringBuilder

        SBaseTail.Append(clsConstNetwork.URL)
        SBaseTail.Append("?")

        Dim keys As List(Of String) = New List(Of String)
        For Each pair As KeyValuePair(Of String, String) In param
            keys.Add(String.Format("{0}={1}", pair.Key, pair.Value))
        Next

        SBaseTail.Append(String.Join("&", keys.ToArray))

        Return New Uri(SBaseTail.ToString)
    End Function

    Public Shared Function GetWebExceptionRepMsg(processName As ProcessName) As String
        Select Case processName
            Case ProcessName.updateKakunin
                Return "アップデートの確認を"
            Case ProcessName.shisanDownload
                Return "資産をダウンロード"
            Case Else
                Return String.Empty
        End Select

    End Function
    ''' <summary>
    ''' 通信可能であればtrue
    ''' 通信不能であればfalse
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function gfnCanNetworkConnection(str As String) As Boolean
        ' GetIsNetworkAvailable only tells whether some network interface is up, not whether the
        ' server answers. On False the E6001 dialog is shown, with str as its format argument.
        If Not System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            clsMessageBox.gfnShowErrorMessage(ErrorMessage.E6001, str)
            Return False
        End If

        Return True
    End Function

    Public Shared Function CreateWebExceptionOfReceiveFailure(processName As ProcessName, errorMsg As String) As WebException
        Dim EXMsg = String.Format("通信時にエラーが発生しました。" & vbNewLine & _
                                 "再度、電子請求受付システムにアクセスしてください。", GetWebExceptionRepMsg(processName))
        Return New WebException(EXMsg, New Exception(errorMsg), WebExceptionStatus.ReceiveFailure, Nothing)
    End Function

    ''' <summary>
    ''' String.Formatに使う文字の波かっこ(　'{'　と　'}'　)をエスケープする
    ''' </summary>
    Public Shared Function gfnEscapeForFormat(ByVal astr As String) As String
        ' "a{b}" becomes "a{{b}}", which String.Format turns back into "a{b}", so the text can
        ' serve as a format template without its braces being read as placeholders.
        Return astr.Replace("{", "{{").Replace("}", "}}")
    End Function

End Class
