Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(), _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), _
 Global.System.Xml.Serialization.XmlRootAttribute("dstYoshikiCheckInfo"), _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")> _
Partial Public Class dstYoshikiCheckInfo
    Inherits Global.System.Data.DataSet

    Private tableSeikyuMeisaiKihonInfo As SeikyuMeisaiKihonInfoDataTable

    Private tableJissekiKihonInfo As JissekiKihonInfoDataTable

    Private tableRiyousyaFutanInfo As RiyousyaFutanInfoDataTable

    Private tableSeikyuMeisaiSyukeiInfo As SeikyuMeisaiSyukeiInfoDataTable

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Public Sub New()
        MyBase.New

        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)

        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("SeikyuMeisaiKihonInfo")) Is Nothing) Then
                MyBase.Tables.Add(New SeikyuMeisaiKihonInfoDataTable(ds.Tables("SeikyuMeisaiKihonInfo")))
            End If
            If (Not (ds.Tables("JissekiKihonInfo")) Is Nothing) Then
                MyBase.Tables.Add(New JissekiKihonInfoDataTable(ds.Tables("JissekiKihonInfo")))
            End If
            If (Not (ds.Tables("RiyousyaFutanInfo")) Is Nothing) Then
                MyBase.Tables.Add(New RiyousyaFutanInfoDataTable(ds.Tables("RiyousyaFutanInfo")))
            End If
            If (Not (ds.Tables("SeikyuMeisaiSyukeiInfo")) Is Nothing) Then
                MyBase.Tables.Add(New SeikyuMeisaiSyukeiInfoDataTable(ds.Tables("SeikyuMeisaiSyukeiInfo")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.Browsable(false), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SeikyuMeisaiKihonInfo() As SeikyuMeisaiKihonInfoDataTable
        Get
            Return Me.tableSeikyuMeisaiKihonInfo
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.Browsable(false), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property JissekiKihonInfo() As JissekiKihonInfoDataTable
        Get
            Return Me.tableJissekiKihonInfo
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.Browsable(false), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property RiyousyaFutanInfo() As RiyousyaFutanInfoDataTable
        Get
            Return Me.tableRiyousyaFutanInfo
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.Browsable(false), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SeikyuMeisaiSyukeiInfo() As SeikyuMeisaiSyukeiInfoDataTable
        Get
            Return Me.tableSeikyuMeisaiSyukeiInfo
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.BrowsableAttribute(true), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstYoshikiCheckInfo = CType(MyBase.Clone,dstYoshikiCheckInfo)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("SeikyuMeisaiKihonInfo")) Is Nothing) Then
                MyBase.Tables.Add(New SeikyuMeisaiKihonInfoDataTable(ds.Tables("SeikyuMeisaiKihonInfo")))
            End If
            If (Not (ds.Tables("JissekiKihonInfo")) Is Nothing) Then
                MyBase.Tables.Add(New JissekiKihonInfoDataTable(ds.Tables("JissekiKihonInfo")))
            End If
            If (Not (ds.Tables("RiyousyaFutanInfo")) Is Nothing) Then
                MyBase.Tables.Add(New RiyousyaFutanInfoDataTable(ds.Tables("RiyousyaFutanInfo")))
            End If
            If (Not (ds.Tables("SeikyuMeisaiSyukeiInfo")) Is Nothing) Then
                MyBase.Tables.Add(New SeikyuMeisaiSyukeiInfoDataTable(ds.Tables("SeikyuMeisaiSyukeiInfo")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableSeikyuMeisaiKihonInfo = CType(MyBase.Tables("SeikyuMeisaiKihonInfo"),SeikyuMeisaiKihonInfoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSeikyuMeisaiKihonInfo) Is Nothing) Then
                Me.tableSeikyuMeisaiKihonInfo.InitVars
            End If
        End If
        Me.tableJissekiKihonInfo = CType(MyBase.Tables("JissekiKihonInfo"),JissekiKihonInfoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableJissekiKihonInfo) Is Nothing) Then
                Me.tableJissekiKihonInfo.InitVars
            End If
        End If
        Me.tableRiyousyaFutanInfo = CType(MyBase.Tables("RiyousyaFutanInfo"),RiyousyaFutanInfoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRiyousyaFutanInfo) Is Nothing) Then
                Me.tableRiyousyaFutanInfo.InitVars
            End If
        End If
        Me.tableSeikyuMeisaiSyukeiInfo = CType(MyBase.Tables("SeikyuMeisaiSyukeiInfo"),SeikyuMeisaiSyukeiInfoDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSeikyuMeisaiSyukeiInfo) Is Nothing) Then
                Me.tableSeikyuMeisaiSyukeiInfo.InitVars
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Sub InitClass()
        Me.DataSetName = "dstYoshikiCheckInfo"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DataSet1.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableSeikyuMeisaiKihonInfo = New SeikyuMeisaiKihonInfoDataTable()
        MyBase.Tables.Add(Me.tableSeikyuMeisaiKihonInfo)
        Me.tableJissekiKihonInfo = New JissekiKihonInfoDataTable()
        MyBase.Tables.Add(Me.tableJissekiKihonInfo)
        Me.tableRiyousyaFutanInfo = New RiyousyaFutanInfoDataTable()
        MyBase.Tables.Add(Me.tableRiyousyaFutanInfo)
        Me.tableSeikyuMeisaiSyukeiInfo = New SeikyuMeisaiSyukeiInfoDataTable()
        MyBase.Tables.Add(Me.tableSeikyuMeisaiSyukeiInfo)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Function ShouldSerializeSeikyuMeisaiKihonInfo() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Function ShouldSerializeJissekiKihonInfo() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Function ShouldSerializeRiyousyaFutanInfo() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Function ShouldSerializeSeikyuMeisaiSyukeiInfo() As Boolean
        Return false
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dstYoshikiCheckInfo = New dstYoshikiCheckInfo()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    '================================================================================
    '　機能: 対象レセプト請求内訳書の情報をセットするSUB
    '    引数  : dictionary as ConnectRecordInfo
    '    戻り値: なし
    '================================================================================
    Public Sub gsbSetYoshikiCheckInfo(ByVal ConnectRecordInfoDictionary As Dictionary(Of String, ConnectRecordInfo))

        For Each ConnectRecord As ConnectRecordInfo In ConnectRecordInfoDictionary.Values

            Select Case ConnectRecord.ChangeInfoId

                Case ShikibetsuBango.J121.ToString, _
                    ShikibetsuBango.J131.ToString, _
                    ShikibetsuBango.J141.ToString, _
                    ShikibetsuBango.J221.ToString, _
                    ShikibetsuBango.K121.ToString, _
                    ShikibetsuBango.K122.ToString, _
                    ShikibetsuBango.K221.ToString

                    '請求内訳書_請求明細情報の請求明細基本情報
                    psbSetSeikyuMeisaiInfo(ConnectRecord)

                Case ShikibetsuBango.J411.ToString, _
                     ShikibetsuBango.K411.ToString, _
                     ShikibetsuBango.J421.ToString, _
                     ShikibetsuBango.K421.ToString
                    '利用者負担額計算情報
                    psbRiyousyaFutanInfo(ConnectRecord)

                Case ShikibetsuBango.J611.ToString, _
                    ShikibetsuBango.K611.ToString

                    '実績情報内訳書_基本情報
                    psbJissekiKihonInfo(ConnectRecord)
                Case Else
            End Select
        Next
    End Sub

    Private Sub psbSetSeikyuMeisaiInfo(ByVal record As ConnectRecordInfo)
        '被保険者情報
        Dim tergetData = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
        If tergetData.Count >= 1 Then
            Dim tergetDataRef = tergetData(0)
            SeikyuMeisaiKihonInfo.AddSeikyuMeisaiKihonInfoRow(tergetDataRef(2), _
                                                              tergetDataRef(5), _
                                                              tergetDataRef(6), _
                                                              tergetDataRef(7), _
                                                              tergetDataRef(4), _
                                                              tergetDataRef(11), _
                                                              tergetDataRef(13), _
                                                              tergetDataRef(16), _
                                                              tergetDataRef(17), _
                                                              tergetDataRef(9)) '34.入力項番


            Dim tergetData04 = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "04") Order By fields(8)
            Dim beforServiceKindCode = String.Empty
            Dim youshikiShubetsuBango As List(Of String)
            Dim youshikiCheckFlg As Boolean = False
            For Each syukei In tergetData04

                'サービス種類コードが前行と同じとき、内訳書種別番号は取得処理を通さない
                If Not beforServiceKindCode.Equals(syukei(8)) Then
                beforServiceKindCode = syukei(8)

                youshikiShubetsuBango = pfnGetYoushikiShubetsuBango(syukei(2), syukei(4), beforServiceKindCode)
                youshikiCheckFlg = pfnGetYoushikiCheckFlg(beforServiceKindCode, tergetDataRef(11), record) '13.施設区分
                If youshikiShubetsuBango.Count > 0 Then
                    For Each ValBango In youshikiShubetsuBango
                        '特定入所者のサービス書式は「療養病床に関する記録」に出力するため、介護予防事業事業所を対象にしない
                        If clsTSUtil.GetWorkMode(syukei(2)) = WorkMode.J AndAlso String.Compare(syukei(4), "201404") >= 0 Then
                            Select Case ValBango
                                Case "1801"
                                    If Not pfnCheckMeisaiServiceCode(beforServiceKindCode, record, AddressOf pfnCheckServiceCode_33_1801) Then
                                        Continue For
                                    End If
                                Case "1802"
                                    If Not pfnCheckMeisaiServiceCode(beforServiceKindCode, record, AddressOf pfnCheckServiceCode_33_1802) Then
                                        Continue For
                                    End If
                            End Select
                        End If
                        SeikyuMeisaiSyukeiInfo.AddSeikyuMeisaiSyukeiInfoRow(syukei(2),
                                                                            syukei(5),
                                                                            syukei(6),
                                                                            syukei(7),
                                                                            syukei(4),
                                                                            beforServiceKindCode,
                                                                            ValBango,
                                                                            youshikiCheckFlg,
                                                                            syukei(1),
                                                                            8.ToString) '34.入力項番
                    Next
                Else
                    SeikyuMeisaiSyukeiInfo.AddSeikyuMeisaiSyukeiInfoRow(syukei(2), _
                                                                        syukei(5), _
                                                                        syukei(6), _
                                                                        syukei(7), _
                                                                        syukei(4), _
                                                                        beforServiceKindCode, _
                                                                        String.Empty, _
                                                                        False, _
                                                                        syukei(1), _
                                                                        8.ToString) '34.入力項番
                End If
                End If
            Next

        End If


    End Sub

    Private Sub psbJissekiKihonInfo(ByVal record As ConnectRecordInfo)
        '被保険者情報
        Dim tergetData = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
        If tergetData.Count >= 1 Then
            Dim tergetDataRef = tergetData(0)
            JissekiKihonInfo.AddJissekiKihonInfoRow(tergetDataRef(2), _
                                                    tergetDataRef(5), _
                                                    tergetDataRef(6), _
                                                    tergetDataRef(7), _
                                                    tergetDataRef(4), _
                                                    tergetDataRef(8),
                                                    tergetDataRef(1),
                                                    8.ToString)
        End If
    End Sub

    Private Sub psbRiyousyaFutanInfo(ByVal record As ConnectRecordInfo)
        '被保険者情報
        Dim tergetData01 = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "01")
        If tergetData01.Count >= 1 Then
            Dim tergetData01ref = tergetData01(0)
            Dim hasSeishinSeimei As Boolean = False
            If Not tergetData01ref(5).Equals("3") Then '生保の場合、精神病床入院時特別対応加算金額単位数がないため、精神病床入院時特別対応加算がある人は、公費記録ではなく、被保険者単位で出力する。
                Dim tergetData02 = From fields In record.ReferenceRecordDataList Where String.Equals(fields(3), "02")
                For Each hoken In tergetData02
                    If tergetData01ref(7).Equals(hoken(9)) Then
                        hasSeishinSeimei = True
                        Exit For
                    End If
                Next

                '精神病床入院長期のある人は公費記録単位で出力する
                If hasSeishinSeimei Then
                    If tergetData01ref(2).Equals(ShikibetsuBango.J421.ToString) OrElse tergetData01ref(2).Equals(ShikibetsuBango.K421.ToString) Then

                        Dim tergetDataShishinIuryodaka = From fields In tergetData02
                                                      Where fields(13).Equals("3")

                        For Each record202 In tergetDataShishinIuryodaka
                            RiyousyaFutanInfo.AddRiyousyaFutanInfoRow(tergetData01ref(2),
                                                                      tergetData01ref(6),
                                                                      tergetData01ref(7),
                                                                      record202(13), '入力項番8
                                                                      tergetData01ref(4),
                                                                      tergetData01ref(13),
                                                                      hasSeishinSeimei,
                                                                      record202(14))
                        Next

                        Return
                    End If
                End If
            End If

            RiyousyaFutanInfo.AddRiyousyaFutanInfoRow(tergetData01ref(2),
                       tergetData01ref(6),
                       tergetData01ref(7),
                       tergetData01ref(8), '入力項番8
                       tergetData01ref(4),
                       tergetData01ref(13),
                       hasSeishinSeimei,
                       tergetData01ref(9))

        End If
    End Sub
End Class
