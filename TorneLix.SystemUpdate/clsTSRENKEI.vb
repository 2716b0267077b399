''' <summary>
''' Wraps a DataSet of update-check results. The constructor keeps the DataSet reference and turns
''' each row of the UpdateTaisyouJouhou table into a nested clsUpdateResource. Each one is stored in
''' a keyed Collection whose key is built from resource kind, city number and version. The
''' judgement, update-kind and next-check properties re-read row 0 of their tables on every call, so
''' later edits to the DataSet show through, while the resource collection is filled once at
''' construction. The Exist and Check properties scan that collection for kind codes or the message
''' flag, and the default indexed property looks a resource up by the same composite key.
''' </summary>
Friend Class clsTSRENKEI

    ''' <summary>
    ''' アップデート判定区分
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property UpdateHanteiKbn() As String
        Get
            ' Falls back to an empty string when the DataSet, the UpdateHanteiJouhou table or its
            ' rows are absent. Only the first row is read, so extra rows are ignored.
            If pdsUpdateConfirmInfo Is Nothing _
            OrElse Not pdsUpdateConfirmInfo.Tables.Contains("UpdateHanteiJouhou") _
            OrElse pdsUpdateConfirmInfo.Tables("UpdateHanteiJouhou").Rows.Count = 0 Then
                UpdateHanteiKbn = String.Empty
            Else
                UpdateHanteiKbn = ReplaceNull(pdsUpdateConfirmInfo.Tables("UpdateHanteiJouhou").Rows(0)("UpdateHanteiKubun"), String.Empty).ToString
            End If
        End Get
    End Property

    ''' <summary>
    ''' アップデート区分
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property UpdateKbn() As String
        Get
            ' Same guard and first-row rule as UpdateHanteiKbn, reading the UpdateKubun column of
            ' the same table instead.
            If pdsUpdateConfirmInfo Is Nothing _
            OrElse Not pdsUpdateConfirmInfo.Tables.Contains("UpdateHanteiJouhou") _
            OrElse pdsUpdateConfirmInfo.Tables("UpdateHanteiJouhou").Rows.Count = 0 Then
                UpdateKbn = String.Empty
            Else
                UpdateKbn = ReplaceNull(pdsUpdateConfirmInfo.Tables("UpdateHanteiJouhou").Rows(0)("UpdateKubun"), String.Empty).ToString
            End If
        End Get
    End Property

    ''' <summary>
    ''' 更新情報を格納した返却コレクションを取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property GetUpdateResourceInfo() As Collection
        Get
            ' Returns the field's collection object itself, so a caller that adds or removes items
            ' changes what every other property here sees.
            GetUpdateResourceInfo = pcolUpdateResource
        End Get
    End Property

    ''' <summary>
    ''' メッセージ表示フラグが1(表示)であるリソース情報が存在するかを取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property CheckUpdateResourceExistMsgDisp() As Boolean
        Get
            Dim wblnResult As Boolean = False
            Dim wclsResource As clsUpdateResource = Nothing

            ' A missing or empty collection yields False without entering the loop.
            If GetUpdateResourceInfo Is Nothing _
            OrElse GetUpdateResourceInfo.Count = 0 Then
                CheckUpdateResourceExistMsgDisp = False
                Exit Property
            End If

            ' Stops at the first resource whose flag equals the whole string "1", so values such
            ' as "01" or " 1" do not count.
            For Each wclsResource In GetUpdateResourceInfo
                'メッセージ表示フラグが1(表示)?
                If wclsResource.MsgDispFlg.Equals("1") Then
                    wblnResult = True
                    Exit For
                End If
            Next
            '返戻値の設定
            CheckUpdateResourceExistMsgDisp = wblnResult

            wclsResource = Nothing
        End Get
    End Property

    ''' <summary>
    ''' 指定されたリソース種類、自治体番号およびバージョンの情報が存在するか返します
    ''' </summary>
    ''' <param name="astrAssetsKbn">資源区分</param>
    ''' <param name="astrCityCode">自治体番号</param>
    ''' <param name="astrUpdateVersion">バージョン</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Friend ReadOnly Property MatchUpdateResourceInfoExist(astrAssetsKbn As String, astrCityCode As String, astrUpdateVersion As String) As Boolean
        Get
            Dim wstrKey As String = String.Empty

            If GetUpdateResourceInfo Is Nothing _
            OrElse GetUpdateResourceInfo.Count = 0 Then
                MatchUpdateResourceInfoExist = False
                Exit Property
            End If

            ' Builds the key with the same rules psbSetUpdateResource used when adding, so a
            ' lookup matches only when the three arguments equal the stored strings. For example,
            ' ("01","123","2.0") looks for "01-123-2.0". An argument of Nothing throws inside
            ' pfnGetUpdateResourceKey.
            wstrKey = pfnGetUpdateResourceKey(astrAssetsKbn, astrCityCode, astrUpdateVersion)

            '更新情報を格納した返却コレクションに、更新対象リソースのキーが存在しているか判定する
            MatchUpdateResourceInfoExist = GetUpdateResourceInfo.Contains(wstrKey)
        End Get
    End Property

    ''' <summary>
    ''' インストーラーが存在するか返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property UpdateResourceExistInstaller() As Boolean
        Get
            Dim wblnResult As Boolean = False
            Dim wclsResource As clsUpdateResource = Nothing

            If GetUpdateResourceInfo Is Nothing _
            OrElse GetUpdateResourceInfo.Count = 0 Then
                UpdateResourceExistInstaller = wblnResult
                Exit Property
            End If

            ' Kinds 01 to 05 count here. Kinds 00 and 000, which SaveFileName also names as .exe
            ' files, are not included.
            For Each wclsResource In GetUpdateResourceInfo
                Select Case wclsResource.ResourceKbn
                    Case "01", "02", "03", "04", "05"
                        wblnResult = True
                        Exit For
                End Select
            Next
            '返戻値の設定
            UpdateResourceExistInstaller = wblnResult

            wclsResource = Nothing
        End Get
    End Property

    ''' <summary>
    ''' 単位マスタ標準ファイル更新資源か返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property UpdateResourceExistTaniMstHyoJun() As Boolean
        Get
            Dim wblnResult As Boolean = False
            Dim wclsResource As clsUpdateResource = Nothing

            If GetUpdateResourceInfo Is Nothing _
            OrElse GetUpdateResourceInfo.Count = 0 Then
                UpdateResourceExistTaniMstHyoJun = wblnResult
                Exit Property
            End If

            ' True as soon as any resource has kind 11 or 12, the two kinds SaveFileName maps to
            ' fixed zip file names.
            For Each wclsResource In GetUpdateResourceInfo
                Select Case wclsResource.ResourceKbn
                    Case "11", "12"
                        wblnResult = True
                        Exit For
                End Select
            Next
            '返戻値の設定
            UpdateResourceExistTaniMstHyoJun = wblnResult

            wclsResource = Nothing
        End Get
    End Property

    ''' <summary>
    ''' 単位マスタファイル更新資源か返します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property UpdateResourceExistTaniMst() As Boolean
        Get
            Dim wblnResult As Boolean = False
            Dim wclsResource As clsUpdateResource = Nothing

            If GetUpdateResourceInfo Is Nothing _
            OrElse GetUpdateResourceInfo.Count = 0 Then
                UpdateResourceExistTaniMst = wblnResult
                Exit Property
            End If

            ' Only kind 13 counts, the kind SaveFileName saves with a .CSV extension.
            For Each wclsResource In GetUpdateResourceInfo
                Select Case wclsResource.ResourceKbn
                    Case "13"
                        wblnResult = True
                        Exit For
                End Select
            Next
            '返戻値の設定
            UpdateResourceExistTaniMst = wblnResult

            wclsResource = Nothing
        End Get
    End Property

    ''' <summary>次回日時</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property KakuninNichiji() As String
        Get
            ' Same empty-string fallback and first-row rule as the other header properties, taken
            ' from the KakuninNichijiJouhou table.
            If pdsUpdateConfirmInfo Is Nothing _
            OrElse Not pdsUpdateConfirmInfo.Tables.Contains("KakuninNichijiJouhou") _
            OrElse pdsUpdateConfirmInfo.Tables("KakuninNichijiJouhou").Rows.Count = 0 Then
                KakuninNichiji = String.Empty
            Else
                KakuninNichiji = ReplaceNull(pdsUpdateConfirmInfo.Tables("KakuninNichijiJouhou").Rows(0)("KakuninNichiji"), String.Empty).ToString()
            End If
        End Get
    End Property

    ''' <summary>
    ''' The field keeps a reference to the caller's DataSet, so the header properties reflect any
    ''' later change to it. The collection must exist before psbSetUpdateResource runs because that
    ''' method adds into it. It stays empty, not Nothing, when the source table is missing.
    ''' </summary>
    Public Sub New(ByRef adsUpdateConfirmInfo As DataSet)
        pdsUpdateConfirmInfo = adsUpdateConfirmInfo
        pcolUpdateResource = New Collection
        psbSetUpdateResource()
    End Sub

    ''' <summary>
    ''' Shared source for the header properties and the one-time collection fill.
    ''' </summary>
    Private pdsUpdateConfirmInfo As DataSet = Nothing

    '更新対象資源を格納するコレクション
    Private pcolUpdateResource As Collection

    ''' <summary>
    ''' 更新対象資源をコレクションに格納します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub psbSetUpdateResource()
        ' A missing DataSet, table or rows leaves the collection empty rather than failing
        ' construction.
        If pdsUpdateConfirmInfo Is Nothing _
        OrElse Not pdsUpdateConfirmInfo.Tables.Contains("UpdateTaisyouJouhou") _
        OrElse pdsUpdateConfirmInfo.Tables("UpdateTaisyouJouhou").Rows.Count = 0 Then
            Exit Sub
        End If

        For Each wdrRow As DataRow In pdsUpdateConfirmInfo.Tables("UpdateTaisyouJouhou").Rows
            Dim wclsResource As New clsUpdateResource
            Dim wstrKey As String = String.Empty

            With wclsResource
                ' Each text column is passed through ReplaceNull with an empty-string fallback and
                ' then ToString.
                .ResourceKbn = ReplaceNull(wdrRow("ShisanKubun"), String.Empty).ToString
                .CityNo = ReplaceNull(wdrRow("ShichousonBangou"), String.Empty).ToString
                .Version = ReplaceNull(wdrRow("Version"), String.Empty).ToString
                .DispFileName = ReplaceNull(wdrRow("FileMei"), String.Empty).ToString
                ' FileSize falls back to 0 instead and goes through CLng, which throws if the cell
                ' holds text that is not numeric.
                .FileSize = CLng(ReplaceNull(wdrRow("FileSize"), 0))
                .MsgDispFlg = ReplaceNull(wdrRow("MessageHyoujiFlag"), String.Empty).ToString
                .InstallTekiyoKbn = ReplaceNull(wdrRow("InstallKahiKubun"), String.Empty).ToString
                ' The key is computed after the fields are set, from the converted strings, so it
                ' matches what the default property builds from the same values.
                wstrKey = pfnGetUpdateResourceKey(.ResourceKbn, .CityNo, .Version)
            End With

            '同じキーが存在する場合は置き換える
            If pcolUpdateResource.Contains(wstrKey) Then
                ' Collection.Add throws on a duplicate key, so the existing entry is removed
                ' first. The later row wins and moves to the end of the collection order, which
                ' the For Each scans in the other properties follow.
                pcolUpdateResource.Remove(wstrKey)
                pcolUpdateResource.Add(wclsResource, wstrKey)
            Else
                pcolUpdateResource.Add(wclsResource, wstrKey)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 更新対象リソースのキーを取得します
    ''' </summary>
    ''' <param name="astrAssetsKbn">資源区分</param>
    ''' <param name="astrCityCode">自治体番号</param>
    ''' <param name="astrUpdateVersion">バージョン</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function pfnGetUpdateResourceKey(astrAssetsKbn As String, astrCityCode As String, astrUpdateVersion As String) As String
        Dim wstrKey As String = String.Empty

        ' Joins the non-empty parts with hyphens and skips empty ones without a placeholder. For
        ' example, ("01","123","2.0") gives "01-123-2.0", ("01","","2.0") gives "01-2.0", and
        ' three empty parts give an empty string. Each part is tested with an instance Equals
        ' call, so none may be Nothing.
        If Not astrAssetsKbn.Equals(String.Empty) Then
            wstrKey = astrAssetsKbn
        End If

        If Not astrCityCode.Equals(String.Empty) Then
            ' The hyphen is added only when something precedes it, so a key never starts with one.
            If Not wstrKey.Equals(String.Empty) Then
                wstrKey = wstrKey & "-" & astrCityCode
            Else
                wstrKey = astrCityCode
            End If
        End If

        If Not astrUpdateVersion.Equals(String.Empty) Then
            If Not wstrKey.Equals(String.Empty) Then
                wstrKey = wstrKey & "-" & astrUpdateVersion
            Else
                wstrKey = astrUpdateVersion
            End If
        End If

        pfnGetUpdateResourceKey = wstrKey
    End Function

    ''' <summary>
    ''' 更新対象リソース情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class clsUpdateResource
        ''' <summary>
        ''' Every string field starts empty so the getters never return Nothing even if a setter is
        ''' never called. FileSize keeps the Long default of 0.
        ''' </summary>
        Friend Sub New()
            pstrResourceKbn = String.Empty
            pstrCityNo = String.Empty
            pstrVersion = String.Empty
            pstrDispFileName = String.Empty
            pstrMsgDispFlg = String.Empty
            pstrInstallTekiyoKbn = String.Empty
        End Sub

        ''' <summary>
        ''' 資源区分を取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property ResourceKbn() As String
            Get
                ResourceKbn = pstrResourceKbn
            End Get
            Set(value As String)
                pstrResourceKbn = value
            End Set
        End Property
        ''' <summary>資源区分</summary>
        Private pstrResourceKbn As String

        ''' <summary>
        ''' 自治体番号を取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property CityNo() As String
            Get
                CityNo = pstrCityNo
            End Get
            Set(value As String)
                pstrCityNo = value
            End Set
        End Property
        ''' <summary>自治体番号</summary>
        Private pstrCityNo As String

        ''' <summary>
        ''' バージョンを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property Version() As String
            Get
                Version = pstrVersion
            End Get
            Set(value As String)
                pstrVersion = value
            End Set
        End Property
        ''' <summary>バージョン</summary>
        Private pstrVersion As String

        ''' <summary>
        ''' リソースファイル名を取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property DispFileName() As String
            Get
                DispFileName = pstrDispFileName
            End Get
            Set(value As String)
                pstrDispFileName = value
            End Set
        End Property
        ''' <summary>リソースファイル名</summary>
        Private pstrDispFileName As String

        ''' <summary>
        ''' 保存先ファイル名を取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property SaveFileName() As String
            Get
                ' Kinds 00 to 05 and 000 append .exe to DispFileName, and 13 appends .CSV; for
                ' example, kind "13" with DispFileName "abc" gives "abc.CSV". Kinds 11 and 12
                ' ignore DispFileName and use fixed zip names. Any other kind gives an empty
                ' string.
                Select Case ResourceKbn
                    Case "00", "01", "02", "03", "04", "05", "000"
                        SaveFileName = DispFileName & ".exe"
                    Case "11"
                        SaveFileName = "sfmcdata.zip"
                    Case "12"
                        SaveFileName = "sjmcdata.zip"
                    Case "13"
                        SaveFileName = DispFileName & ".CSV"
                    Case Else
                        SaveFileName = String.Empty
                End Select
            End Get
        End Property

        ''' <summary>
        ''' リソースファイルサイズを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property FileSize() As Long
            Get
                FileSize = plngFileSize
            End Get
            Set(value As Long)
                plngFileSize = value
            End Set
        End Property
        ''' <summary>リソースファイルサイズ</summary>
        Private plngFileSize As Long

        ''' <summary>
        ''' メッセージ表示フラグを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property MsgDispFlg() As String
            Get
                MsgDispFlg = pstrMsgDispFlg
            End Get
            Set(value As String)
                pstrMsgDispFlg = value
            End Set
        End Property
        ''' <summary>メッセージ表示フラグ</summary>
        Private pstrMsgDispFlg As String

        ''' <summary>
        ''' 適用区分を取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Property InstallTekiyoKbn() As String
            Get
                InstallTekiyoKbn = pstrInstallTekiyoKbn
            End Get
            Set(value As String)
                pstrInstallTekiyoKbn = value
            End Set
        End Property
        ''' <summary>適用区分</summary>
        Private pstrInstallTekiyoKbn As String
    End Class
End Class
