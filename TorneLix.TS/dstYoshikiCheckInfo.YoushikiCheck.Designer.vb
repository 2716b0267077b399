Option Strict Off
Option Explicit On

Partial Public Class dstYoshikiCheckInfo
    Inherits Global.System.Data.DataSet
    
    Private Function pfnGetYoushikiShubetsuBango(ByVal astrChangeInfoid As String, ByVal astrTeikyoDate As String, ByVal astrServiceShuruiCode As String) As List(Of String)
        Dim objReturn As New List(Of String)

        If clsTSUtil.GetWorkMode(astrChangeInfoid) = WorkMode.J Then
            Select Case pfnCtoInt(astrServiceShuruiCode)

                Case 16, 17, 18, 19, 20, 21, 25, 26, 27, 28, 29, 30, 36, 37, 38, 39, 40, 49, 50, 51, 52 _
                    , 87, 88, 89, 90

                    '非該当
                Case 11
                    '訪問介護
                    objReturn.Add("0101")
                Case 13
                    '訪問看護
                    objReturn.Add("0201")
                Case 12
                    '訪問リハビリテーション
                    objReturn.Add("0301")
                    If String.Compare(astrTeikyoDate, "200904") < 0 Then
                        '2009年3月以前の場合
                        objReturn.Add("0302")
                    End If
                Case 14
                    '居宅療養管理指導
                    objReturn.Add("0401")
                Case 23
                    '通所介護
                    objReturn.Add("0501")
                Case 24
                    '通所リハビリテーション
                    objReturn.Add("0601")
                Case 22
                    '通所介護
                    objReturn.Add("0701")
                Case 31
                    '短期入所生活介護
                    objReturn.Add("0801")
                Case 32
                    '短期入所療養介護
                    objReturn.Add("0901")
                Case 81, 83, 85, 91, 93
                    '特定施設
                    objReturn.Add("1001")
                Case 95
                    '介護予防特定施設
                    objReturn.Add("1101")
                Case 82, 84, 86, 92, 94
                    '特定施設
                    objReturn.Add("1201")
                Case 41
                    '認知症対応型通所介護
                    objReturn.Add("1301")
                Case 42
                    '療養通所介護
                    objReturn.Add("1401")
                Case 34
                    '認知症対応型共同生活介護
                    objReturn.Add("1501")
                Case 43, 44
                    '小規模多機能型居宅介護
                    objReturn.Add("1601")
                Case 45, 46
                    '複合型サービス
                    objReturn.Add("1701")
                Case 33
                    '介護老人福祉施設
                    objReturn.Add("1801")
                    If String.Compare(astrTeikyoDate, "201404") >= 0 Then
                        '2014年4月以降の場合
                        objReturn.Add("1802")
                    End If
                Case 15
                    '居宅介護支援
                    objReturn.Add("1901")
                Case 53
                    '介護予防支援
                    objReturn.Add("2001")
                Case 54
                    '介護予防訪問介護相当サービス
                    objReturn.Add("2101")
                Case 47
                    '介護予防小規模多機能型居宅介護
                    objReturn.Add("2201")
                Case 35
                    '介護予防認知症対応型共同生活介護
                    objReturn.Add("2301")
                Case 48
                    '介護予防通所介護相当サービス
                    objReturn.Add("2401")

                Case Else

            End Select
        ElseIf clsTSUtil.GetWorkMode(astrChangeInfoid) = WorkMode.K Then
            If String.Compare(astrTeikyoDate, "201204") < 0 Then
                ' 2012年3月以前

                Select Case pfnCtoInt(astrServiceShuruiCode)

                    'サービス種類コード
                    Case 11, 12, 13, 31, 32, 41, 43, 45, 51, 52
                        objReturn.Add("0101")
                    Case 21, 33, 42, 44
                        objReturn.Add("0201")

                End Select

            Else
                Select Case pfnCtoInt(astrServiceShuruiCode)

                    'サービス種類コード
                    Case 71, 72
                        objReturn.Add("0101")
                    Case 61
                        objReturn.Add("0301")
                    Case 62
                        objReturn.Add("0401")
                    Case 63
                        objReturn.Add("0501")
                    Case 64
                        objReturn.Add("0601")
                    Case 65
                        objReturn.Add("0701")

                End Select

            End If
        End If


        Return objReturn

    End Function

    '2015年4月改正様式情報のチェック判定処理
    Private Function pfnGetYoushikiCheckFlg(ByVal astrServiceShuruiCode As String, ByVal astrChiikiKubunCode As String, ByVal record As ConnectRecordInfo) As Boolean

        Select Case clsTSUtil.GetWorkMode(record.ChangeInfoId)

            Case WorkMode.J

                '施設の場合
                If pfnCtoInt(astrServiceShuruiCode) = 21 Then
                    Return False
                End If

                '地域区分コードが01～20以外の場合
                If pfnCtoInt(astrChiikiKubunCode) > 20 Then
                    Return False
                End If

                '明細のサービスコードがすべて単位数表マスタに有り、指定のチェックに該当しない場合
                If pfnCheckMeisaiServiceCode(astrServiceShuruiCode, record, New pfnCheckServiceCodeDelegateJ(AddressOf pfnCheckServiceCode_J)) = False Then
                    Return False
                End If

            Case WorkMode.K
                If String.Compare(record.TeikyoDate, "201204") < 0 Then
                    '2012年3月以前のレコード
                    ' 以下のサービス種類コードに該当する場合は（4月改正）様式情報対象外のため処理対象としない（返戻）
                    If pfnCtoInt(astrServiceShuruiCode) = 12 OrElse pfnCtoInt(astrServiceShuruiCode) = 41 _
                            OrElse pfnCtoInt(astrServiceShuruiCode) = 45 OrElse pfnCtoInt(astrServiceShuruiCode) = 51 _
                            OrElse pfnCtoInt(astrServiceShuruiCode) = 52 Then
                        Return False
                    End If
                Else
                    '2012年4月以降のレコード
                    ' 以下のサービス種類コードに該当する場合は（4月改正）様式情報対象外のため処理対象としない（返戻）
                    If pfnCtoInt(astrServiceShuruiCode) = 72 Then
                        Return False
                    End If
                End If

                '明細のサービスコードがすべて単位数表マスタに有り、指定のチェックに該当しない場合
                If Not pfnCheckMeisaiServiceCode(astrServiceShuruiCode, record, New pfnCheckServiceCodeDelegateK(AddressOf pfnCheckServiceCode_K)) Then
                    Return False
                End If

        End Select

        Return True

    End Function

    ''' <summary>明細のサービスコードがすべて単位数表マスタに有り、指定のチェックに該当しない場合はFalseをかえす
    ''' </summary>
    Private Function pfnCheckMeisaiServiceCode(ByVal astrServiceShuruiCode As String, ByVal record As ConnectRecordInfo, ByVal aCheckServiceCodeDelegate As pfnCheckServiceCodeDelegateJ) As Boolean
        Dim blnResult As Boolean = False

        Dim strServiceCodes = From fields In record.ReferenceRecordDataList
                              Where fields(0) = astrServiceShuruiCode
                              Select fields(8)
        If strServiceCodes.Count() < 1 Then
            ' 該当する明細が存在しない場合
            Return True
        End If

        For Each strServiceCode In strServiceCodes
            Dim tanisuhyoSeikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsJByServiceCode(strServiceCode, record.TeikyoDate)
            If tanisuhyoSeikyuRecords.Count < 1 Then
                ' 単位数表に有効なサービスコードが存在しない場合
                blnResult = True
                Exit For
            Else
                If aCheckServiceCodeDelegate.Invoke(tanisuhyoSeikyuRecords, strServiceCode, record.TeikyoDate) Then
                    ' 指定のサービスに該当するものがある場合
                    blnResult = True
                    Exit For
                End If
            End If
        Next

        Return blnResult

    End Function
    ''' <summary>明細のサービスコードがすべて単位数表マスタに有り、指定のチェックに該当しない場合はFalseをかえす
    ''' </summary>
    Private Function pfnCheckMeisaiServiceCode(ByVal astrServiceShuruiCode As String, ByVal record As ConnectRecordInfo, ByVal aCheckServiceCodeDelegate As pfnCheckServiceCodeDelegateK) As Boolean
        Dim blnResult As Boolean = False

        Dim strServiceCodes = From fields In record.ReferenceRecordDataList
                              Where fields(0) = astrServiceShuruiCode
                              Select fields(8)
        If strServiceCodes.Count() < 1 Then
            ' 該当する明細が存在しない場合
            Return True
        End If

        For Each strServiceCode In strServiceCodes
            Dim tanisuhyoSeikyuRecords = clsTanisuhyoMaster.GetEffectiveSeikyuRecordsKByServiceCode(strServiceCode, record.TeikyoDate)
            If tanisuhyoSeikyuRecords.Count < 1 Then
                ' 単位数表に有効なサービスコードが存在しない場合
                blnResult = True
                Exit For
            Else
                If aCheckServiceCodeDelegate.Invoke(tanisuhyoSeikyuRecords, strServiceCode, record.TeikyoDate) Then
                    ' 指定のサービスに該当するものがある場合
                    blnResult = True
                    Exit For
                End If
            End If
        Next

        Return blnResult

    End Function

    Private Function pfnCheckServiceCode_33_1801(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), _
            ByVal strServiceCode As String, ByVal strTekiyoYM As String) As Boolean
        If tanisuhyoSeikyuRecords.Any(Function(x) Not String.Equals(x.jutaku_kyotaku_sante_taisho, "2")) Then
            Return True
        End If
        Return False
    End Function

    Private Function pfnCheckServiceCode_33_1802(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), _
                ByVal strServiceCode As String, ByVal strTekiyoYM As String) As Boolean
        If tanisuhyoSeikyuRecords.Any(Function(x) String.Equals(x.jutaku_kyotaku_sante_taisho, "2")) Then
            Return True
        End If
        Return False
    End Function

    Private Function pfnCheckServiceCode_J(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), _
            ByVal strServiceCode As String, ByVal strTekiyoYM As String) As Boolean
        Dim blnResult As Boolean = True

        Dim sVsrvshbt As String = strServiceCode.Substring(0, 2)

        If tanisuhyoSeikyuRecords.Any(Function(x) String.Equals(x.riyosha_ftn_jyogenkanri_kasan, "2") OrElse Not String.IsNullOrEmpty(x.seisho_taiin_shien_kasan_kbn) OrElse String.Equals(x.shogukaizen_add, "2") OrElse String.Equals(x.shogukaizen_toku_add, "2") OrElse String.Equals(x.toku_shogukaizen_add, "2") OrElse String.Equals(x.baseup_add, "2")) Then
            blnResult = False
        Else
            If String.Compare(strTekiyoYM, "201804") < 0 AndAlso pfnCtoInt(sVsrvshbt) <> 53 Then
                If tanisuhyoSeikyuRecords.Any(Function(x) String.Equals(x.taiken_riyo_shien_add, "2")) Then
                    blnResult = False
                    Return blnResult
                End If
            End If

            If pfnCtoInt(sVsrvshbt) = 54 Then
                If tanisuhyoSeikyuRecords.Any(Function(x) String.Equals(x.spcl_chiiki_add, "2") OrElse String.Equals(x.srv_kbn, "01")) Then
                    blnResult = False
                    Return blnResult
                End If
            End If
        End If

        Return blnResult

    End Function

    Private Function pfnCheckServiceCode_K(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow), _
            ByVal strServiceCode As String, ByVal strTekiyoYM As String) As Boolean
        Dim blnResult As Boolean = True
        If tanisuhyoSeikyuRecords.Any(Function(x) String.Equals(x.riyosha_ftn_jyogenkanri_kasan, "2") OrElse Not String.IsNullOrEmpty(x.kankei_kikan_renke_add_kbn) OrElse String.Equals(x.shogukaizen_add, "2") OrElse String.Equals(x.shogukaizen_toku_add, "2") OrElse String.Equals(x.toku_shogukaizen_add, "2") OrElse String.Equals(x.baseup_add, "2")) Then
            blnResult = False
        End If

        Return blnResult
    End Function

    Private Function pfnCtoInt(ByVal strNum As String) As Integer
        Dim iRet As Integer

        If Integer.TryParse(strNum, iRet) Then
            Return iRet
        Else
            Return 0
        End If
    End Function


    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class SeikyuMeisaiKihonInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of SeikyuMeisaiKihonInfoRow)
        
        Private columnChangeInfoId As Global.System.Data.DataColumn
        
        Private columnShichosonBango As Global.System.Data.DataColumn
        
        Private columnJigyoushoBango As Global.System.Data.DataColumn
        
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        
        Private columnChiikiKubunCode As Global.System.Data.DataColumn
        
        Private columnRiyosyaFutanJyogenGetsuGaku As Global.System.Data.DataColumn
        
        Private columnShiteJigyoshoBango As Global.System.Data.DataColumn
        
        Private columnKanriKekka As Global.System.Data.DataColumn
        
        Private columnJyukyushaShimeiKana As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "SeikyuMeisaiKihonInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShichosonBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichosonBango
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property JigyoushoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoushoBango
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property JukyushashoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashoBango
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ServiceTeikyoNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ChiikiKubunCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChiikiKubunCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RiyosyaFutanJyogenGetsuGakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRiyosyaFutanJyogenGetsuGaku
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ShiteJigyoshoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShiteJigyoshoBango
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property KanriKekkaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKanriKekka
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property JyukyushaShimeiKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJyukyushaShimeiKana
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As SeikyuMeisaiKihonInfoRow
            Get
                Return CType(Me.Rows(index),SeikyuMeisaiKihonInfoRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SeikyuMeisaiKihonInfoRowChanging As SeikyuMeisaiKihonInfoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SeikyuMeisaiKihonInfoRowChanged As SeikyuMeisaiKihonInfoRowChangeEventHandler
        
    End Class
    
End Class
