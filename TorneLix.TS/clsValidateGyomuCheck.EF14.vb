Imports System.Collections.Generic
Imports System.Linq

Partial Public Class clsValidateGyomuCheck


#Region "EF14 ターミナルケア加算の重複チェック"
    ''' <summary>
    ''' [EF14] ターミナルケア加算の重複チェック
    ''' </summary>
    ''' <param name="record">検証対象レコード情報</param>
    ''' <returns>チェック結果(True:エラーなし、False:エラーあり)</returns>
    ''' <remarks></remarks>
    Private Function pfnCheckEF14(ByVal record As ConnectRecordInfo) As Boolean

        ' ***** 処理対象判定 *****
        ' 処理対象とするレコード識別番号の配列を作成
        Dim listRecordId As String() = New String() {
            ShikibetsuBango.J121.ToString,
            ShikibetsuBango.J131.ToString,
            ShikibetsuBango.J141.ToString,
            ShikibetsuBango.J221.ToString,
            ShikibetsuBango.K121.ToString,
            ShikibetsuBango.K122.ToString,
            ShikibetsuBango.K221.ToString
            }
        ' Record types outside the list pass unchecked.
        If pfnIsExecuteValidate(record, "EF14", listRecordId, Nothing, Nothing) = False Then Return True

        ' ***** 検証処理 *****
        Dim DrawingRecords = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "03")
        Dim Result As Boolean = True

        Dim count As Boolean = False
        ' Keyed by the first two characters of column 8 (service type); holds the full code and
        ' column 1 of the first record whose entries all carry the special add-on.
        Dim NewList = New Dictionary(Of String, Tuple(Of String, Integer))
        For Each item In DrawingRecords

            Dim WeirdData = item(8)
            ' Substring(0, 2) throws if column 8 is shorter than two characters.
            Dim Weird = WeirdData.Substring(0, 2)
            Dim CareServices = item(4)
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim Weirdqa = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(WeirdData, CareServices)

                ' All() is True on an empty list, so a code with no unit-table entries must be
                ' forced to False here.
                If Weirdqa.Count > 0 Then
                    count = Weirdqa.All(Function(seikyu) String.Equals(seikyu.shogukaizen_toku_add, "2"))
                Else
                    count = False
                End If

            Else
                Dim Weirdas As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(WeirdData, CareServices)
                If Weirdas.Count > 0 Then
                    count = Weirdas.All(Function(seikyu) String.Equals(seikyu.shogukaizen_toku_add, "2"))
                Else
                    count = False
                End If

            End If
            If count = True Then
                ' Only the first matching record per type is kept; later ones never appear in the
                ' error text.
                If Not NewList.ContainsKey(Weird) Then
                    NewList(Weird) = New Tuple(Of String, Integer)(WeirdData, CInt(item(1)))
                End If
            End If
        Next

        ' With no special add-on record, nothing can conflict.
        If NewList.Count = 0 Then
            Return True
        End If

        ' DrawingRecords is a deferred query, so this loop re-runs the filter over the same list.
        For Each item In DrawingRecords
            Dim awgad = item(8)

            Dim awd = awgad.Substring(0, 2)
            Dim awds = item(4)
            If NewList.ContainsKey(awd) Then
            Else
                Continue For
            End If
            Dim aws As Boolean = False
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim tessss = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(awgad, awds)
                If tessss.Count > 0 Then
                    aws = tessss.All(Function(seikyu) String.Equals(seikyu.shogukaizen_add, "2"))
                Else
                    aws = False
                End If

            Else
                Dim tessss As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(awgad, awds)

                If tessss.Count > 0 Then
                    aws = tessss.All(Function(seikyu) String.Equals(seikyu.shogukaizen_add, "2"))
                Else
                    aws = False
                End If
            End If
            If aws Then
                Dim DaseServices As Integer = CInt(item(1))
                Dim servicesNam = pfnGetRecordName(item)
                Dim servicesNams = pfnGetColumnName(item, 8)
                Dim date8 = NewList.Item(awd).Item1
                Dim listt = NewList.Item(awd).Item2
                ' Argument order: the flagged record's values first, then the stored special
                ' add-on record's.
                Dim ssssssds = String.Format(Me.ErrorConfigList.EF14.ErrorInfo, DaseServices, 9, servicesNam, servicesNams, awgad, listt, 9, servicesNam, servicesNams, date8)
                Call psbAddErrorInfo(Me.ErrorConfigList.EF14, item, ssssssds, New String() {awgad, date8}, Nothing)
                ' Does not stop at the first error, so every conflicting record is reported.
                Result = False
            End If
        Next

        Return Result
    End Function
#End Region


End Class
