' Checks the detail records attached to a connect record for a pairing of service codes that may
' not appear together, and reports each such pairing as an EF14 error. The check makes two passes
' over the same filtered records. The first pass finds, for each two-character service kind, the
' first code whose unit-count master rows all carry "2" in shogukaizen_toku_add. The second pass
' flags every code of those kinds whose master rows all carry "2" in shogukaizen_add. Master rows
' come from group J or group K, chosen by the work mode of the change info.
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
        ' A skipped check counts as passing, so record types outside this list never produce EF14
        ' errors.
        If pfnIsExecuteValidate(record, "EF14", listRecordId, Nothing, Nothing) = False Then Return True

        ' ***** 検証処理 *****
        Dim meisaiRecords = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "03")
        Dim Result As Boolean = True

        ' This flag is reset on every branch of each iteration, so a value never carries over from
        ' one row to the next.
        Dim isTokuAddOnly As Boolean = False
        ' Key is the service kind; the value holds the service code and record number of the first
        ' matching row of that kind.
        Dim tokuAddRecordByKind = New Dictionary(Of String, Tuple(Of String, Integer))
        For Each item In meisaiRecords

            Dim serviceCode = item(8)
            Dim serviceShuruiCode = serviceCode.Substring(0, 2)
            Dim teikyoYm = item(4)
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim seikyuRows = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceCode, teikyoYm)

                If seikyuRows.Count > 0 Then
                    ' All returns True on an empty sequence, which is why the empty case is
                    ' handled apart and set to False.
                    isTokuAddOnly = seikyuRows.All(Function(seikyu) String.Equals(seikyu.shogukaizen_toku_add, "2"))
                Else
                    isTokuAddOnly = False
                End If

            Else
                Dim seikyuRows As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceCode, teikyoYm)
                If seikyuRows.Count > 0 Then
                    isTokuAddOnly = seikyuRows.All(Function(seikyu) String.Equals(seikyu.shogukaizen_toku_add, "2"))
                Else
                    isTokuAddOnly = False
                End If

            End If
            If isTokuAddOnly = True Then
                ' Later matches of the same kind are ignored, so every error for that kind points
                ' back to the first matching row.
                If Not tokuAddRecordByKind.ContainsKey(serviceShuruiCode) Then
                    tokuAddRecordByKind(serviceShuruiCode) = New Tuple(Of String, Integer)(serviceCode, CInt(item(1)))
                End If
            End If
        Next

        ' With no matching kind, the second pass cannot find a pair, so it is skipped.
        If tokuAddRecordByKind.Count = 0 Then
            Return True
        End If

        ' meisaiRecords is a deferred query, so this loop re-runs the filter over the same list.
        For Each item In meisaiRecords
            Dim serviceCode = item(8)

            Dim serviceShuruiCode = serviceCode.Substring(0, 2)
            Dim teikyoYm = item(4)
            ' Rows are skipped unless their kind matched in the first pass.
            If tokuAddRecordByKind.ContainsKey(serviceShuruiCode) Then
            Else
                Continue For
            End If
            Dim isShogukaizenAddOnly As Boolean = False
            If clsTSUtil.GetWorkMode(record.ChangeInfoId) = WorkMode.J Then
                Dim seikyuRows = clsTanisuhyoMaster.GetSeikyuRecordsGroupJ(serviceCode, teikyoYm)
                If seikyuRows.Count > 0 Then
                    isShogukaizenAddOnly = seikyuRows.All(Function(seikyu) String.Equals(seikyu.shogukaizen_add, "2"))
                Else
                    isShogukaizenAddOnly = False
                End If

            Else
                Dim seikyuRows As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow) = clsTanisuhyoMaster.GetSeikyuRecordsGroupK(serviceCode, teikyoYm)

                If seikyuRows.Count > 0 Then
                    isShogukaizenAddOnly = seikyuRows.All(Function(seikyu) String.Equals(seikyu.shogukaizen_add, "2"))
                Else
                    isShogukaizenAddOnly = False
                End If
            End If
            ' For example, if record 5 matched kind "12" in the first pass and record 8, also kind
            ' "12", matches here, the error pairs record 8's code with record 5's code.
            If isShogukaizenAddOnly Then
                Dim recordNo As Integer = CInt(item(1))
                Dim recordName = pfnGetRecordName(item)
                Dim columnName = pfnGetColumnName(item, 8)
                Dim tokuServiceCode = tokuAddRecordByKind.Item(serviceShuruiCode).Item1
                Dim tokuRecordNo = tokuAddRecordByKind.Item(serviceShuruiCode).Item2
                Dim errorInfo = String.Format(Me.ErrorConfigList.EF14.ErrorInfo, recordNo, 9, recordName, columnName, serviceCode, tokuRecordNo, 9, recordName, columnName, tokuServiceCode)
                ' Both service codes are passed with the error, and the loop goes on so that every
                ' offending row is reported, not only the first.
                Call psbAddErrorInfo(Me.ErrorConfigList.EF14, item, errorInfo, New String() {serviceCode, tokuServiceCode}, Nothing)
                Result = False
            End If
        Next

        ' Returns False if any row was reported, otherwise True.
        Return Result
    End Function
#End Region


End Class
