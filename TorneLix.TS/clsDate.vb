''' <summary>
''' Converts between Gregorian dates and Japanese era (wareki) years, month and day strings, using
''' the shared NengoInfoList of era names with inclusive start and end dates. Date-to-era lookups go
''' through GetNengoInfo, which takes the first era whose range holds the date; era-to-date parsing
''' goes through ParseWareki, which finds the era by name and ends in ConvertToDate's fixed yyyyMMdd
''' parse. Most public methods catch their own exceptions and return an empty string, Date.MinValue
''' or their inputs instead of throwing. ConvertNengoChangeover uses both directions to move a date
''' written in the wrong era across a year shared by two eras.
''' </summary>
Public NotInheritable Class clsDate
    ''' <summary>
    ''' 元号情報
    ''' </summary>
    Public Class NengoInfo
        Public strNengo As String
        Public dtStartDate As Date
        Public dtEndDate As Date

        Public Sub New(ByVal strNengo As String,
                       ByVal startDate As String,
                       ByVal endDate As String)
            Me.strNengo = strNengo
            ' The start is padded to midnight and the end to 23:59:59, so InRange(Date) covers the
            ' whole last day even when the date carries a time of day.
            Me.dtStartDate = Date.ParseExact(startDate & "000000", "yyyyMMddHHmmss", Nothing)
            Me.dtEndDate = Date.ParseExact(endDate & "235959", "yyyyMMddHHmmss", Nothing)
        End Sub
        ''' <summary>
        ''' 西暦年を和暦年に変換する
        ''' </summary>
        ''' <param name="seirekiYear"></param>
        ''' <returns></returns>
        Public Function ConvertToWarekiYear(seirekiYear As Integer) As Integer
            ' Era year 1 is the era's start year, for example 2018 in 平成 gives 2018 - 1989 + 1 =
            ' 30, and 2019 in 令和 gives 1.
            Return seirekiYear - dtStartDate.Year + 1
        End Function

        ''' <summary>
        ''' 和暦の年を西暦へ変換する
        ''' </summary>
        ''' <param name="warekiYear"></param>
        ''' <returns></returns>
        Public Function ConvertToSeirekiYear(warekiYear As Integer) As Integer
            ' This is the inverse of ConvertToWarekiYear, for example 平成 31 gives 31 + 1989 - 1 =
            ' 2019.
            Return warekiYear + dtStartDate.Year - 1
        End Function
        ''' <summary>
        ''' 期間に渡り
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <returns></returns>
        Public Function InRange(dt As Date) As Boolean
            ' Both ends are inclusive.
            Return (dtStartDate <= dt AndAlso dt <= dtEndDate)
        End Function

        Public Function InRange(warekiYear As Integer) As Boolean
            ' This checks only the year count and not the month or day: 平成 allows 1 to 2019 - 1989
            ' + 1 = 31, so 平成31 passes even though 平成 ends on April 30.
            Return (1 <= warekiYear AndAlso warekiYear <= (dtEndDate.Year - dtStartDate.Year + 1))
        End Function
    End Class


    ''' <summary>
    ''' The order of the entries matters, because Find returns the first match.
    ''' </summary>
    Public Shared NengoInfoList As New List(Of NengoInfo) From {
        New NengoInfo("平成", "19890108", "20190430"),
        New NengoInfo("令和", "20190501", "99991231")
        }

    Private Sub New()
    End Sub

    Public Shared Function GetNengoList() As List(Of String)
        Return NengoInfoList.ConvertAll(Of String)(Function(info) info.strNengo)
    End Function

    Private Shared Function GetNengoInfo(value As Date) As NengoInfo
        ' Returns Nothing when no era holds the date, for example any date before 1989-01-08 or
        ' Date.MinValue.
        Return NengoInfoList.Find(Function(info) info.InRange(value))
    End Function

    Public Shared Function GetNengo(strDate As String) As String
        Try
            ' An unparsable string becomes Date.MinValue, which has no era, so the lookup returns
            ' Nothing and the catch returns "".
            Return GetNengoInfo(ConvertToDate(strDate)).strNengo
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' 指定形式の和暦にして返却します
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="format"></param>
    ''' <returns>
    ''' format：年月日	H290101
    ''' format：年月日	H29/01/01
    ''' format：年	H29
    ''' format：年月	H2901
    ''' </returns>
    Public Shared Function ConvertToWarekiString(value As Date, format As WarekiDateFormat) As String
        Try
            Dim info As NengoInfo = GetNengoInfo(value)

            If info Is Nothing Then
                ' When no era holds the date, the Gregorian year followed by 年 is returned, plus
                ' the format's second label used as a .NET date format for the rest of the date.
                Return If(String.IsNullOrEmpty(clsLabeledEnumAttribute.GetLabel2(format)), value.Year & "年", value.Year & "年" & value.ToString(clsLabeledEnumAttribute.GetLabel2(format)))
            End If

            Dim year As String = info.ConvertToWarekiYear(value.Year).ToString
            ' The year is zero-padded to two digits only when the format's label matches ggyy's
            ' label, for example "令和01年" for ggyy and "令和1年" otherwise.
            Dim nengoString As String = $"{info.strNengo}{IIf(clsLabeledEnumAttribute.GetLabel(WarekiDateFormat.ggyy).Equals(clsLabeledEnumAttribute.GetLabel(format)), year.PadLeft(2, "0"), year)}年"
            Return If(String.IsNullOrEmpty(clsLabeledEnumAttribute.GetLabel2(format)), nengoString, nengoString & value.ToString(clsLabeledEnumAttribute.GetLabel2(format)))

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 和暦数値をパースし Date型に戻します
    ''' </summary>
    ''' <param name="nengo"></param>
    ''' <param name="year"></param>
    ''' <param name="month"></param>
    ''' <param name="day"></param>
    ''' <returns></returns>
    Public Shared Function ParseWarekiByValues(nengo As String, year As String, Optional month As String = "01", Optional day As String = "01") As Date
        ' Builds a string such as "平成28年03月12日" for ParseWareki, so month and day default to
        ' January 1.
        Dim strDateString As String = $"{nengo}{year}年{month}月{day}日"
        Return ParseWareki(strDateString)
    End Function

    ''' <summary>
    ''' 和暦文字列をパースし Date型に戻します
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function ParseWareki(value As String) As Date
        Try
            '平成28年03月12日
            Dim strNengo As String = value.Substring(0, 2)
            ' The year is everything between the era name and 年; if 年 is missing, the negative
            ' length throws and the method returns Date.MinValue.
            Dim strYear As String = value.Substring(2, value.IndexOf("年") - 2)

            Dim strMonth As String = "01"
            Dim strDay As String = "01"

            ' Month and day are optional, and the day is read only when a month is present.
            If value.Contains("月") Then
                ' The month is padded, for example "3" to "03", so that the yyyyMMdd parse in
                ' ConvertToDate accepts it.
                strMonth = value.Substring(value.IndexOf("年") + 1, value.IndexOf("月") - value.IndexOf("年") - 1).PadLeft(2, "0")
                If value.Contains("日") Then
                    strDay = value.Substring(value.IndexOf("月") + 1, value.IndexOf("日") - value.IndexOf("月") - 1).PadLeft(2, "0")
                End If
            End If

            ' An unknown era name leaves info as Nothing, so the next line throws and the method
            ' returns Date.MinValue.
            Dim info As NengoInfo = NengoInfoList.Find(Function(i) i.strNengo.Equals(strNengo))

            Dim seirekiYear As Integer = info.ConvertToSeirekiYear(CInt(strYear))

            ' For example, 平成28年03月12日 gives 28 + 1988 = 2016 and "20160312", while 平成32 fails the
            ' range check and returns Date.MinValue.
            If (info.InRange(CInt(strYear))) Then
                strYear = seirekiYear.ToString
                ' An impossible month or day, such as 02月30日, is rejected by ConvertToDate and
                ' gives Date.MinValue.
                Return ConvertToDate(strYear & strMonth & strDay)
            End If
        Catch ex As Exception

        End Try
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' 日付の解析を行う
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function ConvertToDate(value As String) As Date
        Try
            ' Accepts only eight digits in yyyyMMdd form; null, empty or malformed input returns
            ' Date.MinValue.
            Return Date.ParseExact(value, "yyyyMMdd", Nothing)
        Catch ex As Exception
            Return Date.MinValue
        End Try
    End Function

    ''' <summary>
    ''' 西暦８桁表記 の数値文字列をfieldtype 0 用の和暦文字列へ変換します
    ''' </summary>
    ''' <param name="value">西暦８桁表記の数値文字列</param>
    ''' <returns>fieldtype 0 用の和暦文字列</returns>
    Public Shared Function ConvertToWarekiYear(value As String) As String
        ' For example, "20190501" becomes "令和01年" and then "01", which CInt turns into "1".
        Return GetWarekiYear(ConvertToWarekiString(ConvertToDate(value), WarekiDateFormat.ggyy))
    End Function

    Public Shared Function ConvertToWarekiMonth(value As String) As String
        Try
            ' Characters 4 and 5 of a yyyyMMdd string are the month, and CInt drops the leading
            ' zero, so "20160312" gives "3".
            Return CInt(value.Substring(4, 2)).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function ConvertToWarekiDay(value As String) As String
        Try
            ' Characters 6 and 7 are the day, so "20160312" gives "12".
            Return CInt(value.Substring(6, 2)).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 和暦８桁入力文字列から年を抽出します
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function GetWarekiYear(value As String) As String
        Try
            ' Expects a two-character era and then two year digits, so "平成28年03月" gives "28".
            Return CInt(value.Substring(2, 2)).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 和暦８桁入力文字列から月を抽出します
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function GetWarekiMonth(value As String) As String
        Try
            ' Characters 5 and 6 follow 年, so "平成28年03月" gives "3".
            Return CInt(value.Substring(5, 2)).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' 前後を共有する名称が存在している時は前の名称の値とその最終年を返す
    ''' それ以外の時は元の値を返す
    ''' </summary>
    ''' <param name="nengo">元号</param>
    ''' <param name="warekiYear">和暦年</param>
    ''' <param name="warekiMonth">和暦月</param>
    ''' <param name="warekiDay">和暦日</param>
    ''' <returns>変換された値を返す</returns>
    Public Shared Function ConvertNengoChangeover(nengo As String, warekiYear As String, warekiMonth As String, warekiDay As String) As Tuple(Of String, String)
        ' These inputs are returned unchanged when no era changeover applies or when anything
        ' throws.
        Dim val1 As String = nengo
        Dim val2 As String = warekiYear

        Try
            ' Each era that starts or ends in the Gregorian year of the given era year is
            ' collected, sorted so that index 0 is the earlier era; 平成31 and 令和1 both map to 2019
            ' and both return 平成 and 令和.
            Dim nengoInfoResults = NengoInfoList.FindAll(Function(n) n.dtStartDate.Year = ParseWareki($"{val1}{val2}年").Year _
                                                         OrElse
                                                         n.dtEndDate.Year = ParseWareki($"{val1}{val2}年").Year).OrderBy(Function(n) n.dtStartDate)

            ' Only a year shared by exactly two eras is treated as a changeover.
            If nengoInfoResults.Count = 2 Then
                ' Both parts are zero-padded, so comparing the MMdd strings as text orders them by
                ' date.
                Dim chk As String = warekiMonth.PadLeft(2, "0"c) & warekiDay.PadLeft(2, "0"c)
                ' The earlier era is named, but the date is on or after the later era's start, for
                ' example 平成31年5月1日: "0501" is at or after "0501", so the result is ("令和", "1").
                If nengoInfoResults(0).strNengo.Equals(val1) AndAlso String.Compare(nengoInfoResults(1).dtStartDate.ToString("MMdd"), chk) <= 0 Then
                    Return Tuple.Create(nengoInfoResults(1).strNengo, "1")
                ElseIf nengoInfoResults(1).strNengo.Equals(val1) AndAlso String.Compare(nengoInfoResults(0).dtEndDate.ToString("MMdd"), chk) >= 0 Then
                    Return Tuple.Create(nengoInfoResults(0).strNengo, nengoInfoResults(0).ConvertToWarekiYear(nengoInfoResults(0).dtEndDate.Year).ToString)
                End If
            End If
        Catch
        End Try
        Return Tuple.Create(val1, val2)
    End Function

End Class
