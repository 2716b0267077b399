Option Strict Off
Option Explicit On

'''<summary>
'''型付きデータセット dstValidate
'''</summary>
<Global.System.Serializable(),
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.Xml.Serialization.XmlRootAttribute("dstValidate")>
Partial Public Class dstValidate
    Inherits Global.System.Data.DataSet

    Private tableChangeInfo As ChangeInfoDataTable

    Private tableRecordInfo As RecordInfoDataTable

    Private tableColumnInfo As ColumnInfoDataTable

    Private tableEnumInfo As EnumInfoDataTable

    Private tableCodeInfo As CodeInfoDataTable

    Private tableBusinessEstablishmentCode As BusinessEstablishmentCodeDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property ChangeInfo() As ChangeInfoDataTable
        Get
            Return Me.tableChangeInfo
        End Get
    End Property

    Public ReadOnly Property RecordInfo() As RecordInfoDataTable
        Get
            Return Me.tableRecordInfo
        End Get
    End Property

    Public ReadOnly Property ColumnInfo() As ColumnInfoDataTable
        Get
            Return Me.tableColumnInfo
        End Get
    End Property

    Public ReadOnly Property EnumInfo() As EnumInfoDataTable
        Get
            Return Me.tableEnumInfo
        End Get
    End Property

    Public ReadOnly Property CodeInfo() As CodeInfoDataTable
        Get
            Return Me.tableCodeInfo
        End Get
    End Property

    Public ReadOnly Property BusinessEstablishmentCode() As BusinessEstablishmentCodeDataTable
        Get
            Return Me.tableBusinessEstablishmentCode
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstValidate = CType(MyBase.Clone, dstValidate)
        cln.InitVars
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tableChangeInfo = CType(MyBase.Tables("ChangeInfo"), ChangeInfoDataTable)
        If Me.tableChangeInfo IsNot Nothing Then Me.tableChangeInfo.InitVars
        Me.tableRecordInfo = CType(MyBase.Tables("RecordInfo"), RecordInfoDataTable)
        If Me.tableRecordInfo IsNot Nothing Then Me.tableRecordInfo.InitVars
        Me.tableColumnInfo = CType(MyBase.Tables("ColumnInfo"), ColumnInfoDataTable)
        If Me.tableColumnInfo IsNot Nothing Then Me.tableColumnInfo.InitVars
        Me.tableEnumInfo = CType(MyBase.Tables("EnumInfo"), EnumInfoDataTable)
        If Me.tableEnumInfo IsNot Nothing Then Me.tableEnumInfo.InitVars
        Me.tableCodeInfo = CType(MyBase.Tables("CodeInfo"), CodeInfoDataTable)
        If Me.tableCodeInfo IsNot Nothing Then Me.tableCodeInfo.InitVars
        Me.tableBusinessEstablishmentCode = CType(MyBase.Tables("BusinessEstablishmentCode"), BusinessEstablishmentCodeDataTable)
        If Me.tableBusinessEstablishmentCode IsNot Nothing Then Me.tableBusinessEstablishmentCode.InitVars
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dstValidate"
        Me.Prefix = ""
        Me.Namespace = ""
        Me.EnforceConstraints = True
        Me.tableChangeInfo = New ChangeInfoDataTable()
        MyBase.Tables.Add(Me.tableChangeInfo)
        Me.tableRecordInfo = New RecordInfoDataTable()
        MyBase.Tables.Add(Me.tableRecordInfo)
        Me.tableColumnInfo = New ColumnInfoDataTable()
        MyBase.Tables.Add(Me.tableColumnInfo)
        Me.tableEnumInfo = New EnumInfoDataTable()
        MyBase.Tables.Add(Me.tableEnumInfo)
        Me.tableCodeInfo = New CodeInfoDataTable()
        MyBase.Tables.Add(Me.tableCodeInfo)
        Me.tableBusinessEstablishmentCode = New BusinessEstablishmentCodeDataTable()
        MyBase.Tables.Add(Me.tableBusinessEstablishmentCode)
        MyBase.Relations.Add(New Global.System.Data.DataRelation("ChangeInfo_RecordInfo", New Global.System.Data.DataColumn() {Me.tableChangeInfo.ChangeInfoIdColumn}, New Global.System.Data.DataColumn() {Me.tableRecordInfo.ChangeInfoIdColumn}, True))
        MyBase.Relations.Add(New Global.System.Data.DataRelation("RecordInfo_ColumnInfo", New Global.System.Data.DataColumn() {Me.tableRecordInfo.ChangeInfoIdColumn, Me.tableRecordInfo.RecordTypeColumn}, New Global.System.Data.DataColumn() {Me.tableColumnInfo.ChangeInfoIdColumn, Me.tableColumnInfo.RecordTypeColumn}, True))
        MyBase.Relations.Add(New Global.System.Data.DataRelation("ColumnInfo_EnumInfo", New Global.System.Data.DataColumn() {Me.tableColumnInfo.ChangeInfoIdColumn, Me.tableColumnInfo.SequenceColumn, Me.tableColumnInfo.RecordTypeColumn}, New Global.System.Data.DataColumn() {Me.tableEnumInfo.ChangeInfoIdColumn, Me.tableEnumInfo.SequenceColumn, Me.tableEnumInfo.RecordTypeColumn}, True))
        MyBase.Relations.Add(New Global.System.Data.DataRelation("ColumnInfo_CodeInfo", New Global.System.Data.DataColumn() {Me.tableColumnInfo.CodeNumberColumn}, New Global.System.Data.DataColumn() {Me.tableCodeInfo.CodeNumberColumn}, False))
    End Sub

    <Global.System.Serializable()>
    Partial Public Class ChangeInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of ChangeInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnDataType As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "ChangeInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Public ReadOnly Property DataTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataType
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As ChangeInfoRow
            Get
                Return CType(Me.Rows(index), ChangeInfoRow)
            End Get
        End Property

        Public Event ChangeInfoRowChanging As ChangeInfoRowChangeEventHandler

        Public Event ChangeInfoRowChanged As ChangeInfoRowChangeEventHandler

        Public Function FindByChangeInfoId(ByVal ChangeInfoId As String) As ChangeInfoRow
            Return CType(Me.Rows.Find(New Object() {ChangeInfoId}), ChangeInfoRow)
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ChangeInfoDataTable = CType(MyBase.Clone, ChangeInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ChangeInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnName = MyBase.Columns("Name")
            Me.columnDataType = MyBase.Columns("DataType")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnName)
            Me.columnDataType = New Global.System.Data.DataColumn("DataType", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnDataType)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ChangeInfoKey", New Global.System.Data.DataColumn() {Me.columnChangeInfoId}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ChangeInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ChangeInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ChangeInfoRowChanged(Me, New ChangeInfoRowChangeEvent(CType(e.Row, ChangeInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ChangeInfoRowChanging(Me, New ChangeInfoRowChangeEvent(CType(e.Row, ChangeInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class ChangeInfoRow
        Inherits Global.System.Data.DataRow

        Private tableChangeInfo As ChangeInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableChangeInfo = CType(Me.Table, ChangeInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableChangeInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableChangeInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableChangeInfo.ChangeInfoIdColumn)
        End Function

        Public Property Name() As String
            Get
                If Me.IsNameNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableChangeInfo.NameColumn), String)
            End Get
            Set
                Me(Me.tableChangeInfo.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableChangeInfo.NameColumn)
        End Function

        Public Property DataType() As String
            Get
                If Me.IsDataTypeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableChangeInfo.DataTypeColumn), String)
            End Get
            Set
                Me(Me.tableChangeInfo.DataTypeColumn) = value
            End Set
        End Property

        Public Function IsDataTypeNull() As Boolean
            Return Me.IsNull(Me.tableChangeInfo.DataTypeColumn)
        End Function

        Public Function GetRecordInfoRows() As RecordInfoRow()
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("ChangeInfo_RecordInfo")), RecordInfoRow())
        End Function
    End Class

    Public Class ChangeInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ChangeInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ChangeInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ChangeInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub ChangeInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As ChangeInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class RecordInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of RecordInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnRecordType As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnRequired As Global.System.Data.DataColumn
        Private columnColumnCount As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "RecordInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property RecordTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecordType
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Public ReadOnly Property RequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRequired
            End Get
        End Property

        Public ReadOnly Property ColumnCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColumnCount
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As RecordInfoRow
            Get
                Return CType(Me.Rows(index), RecordInfoRow)
            End Get
        End Property

        Public Event RecordInfoRowChanging As RecordInfoRowChangeEventHandler

        Public Event RecordInfoRowChanged As RecordInfoRowChangeEventHandler

        Public Function FindByChangeInfoIdRecordType(ByVal ChangeInfoId As String, ByVal RecordType As String) As RecordInfoRow
            Return CType(Me.Rows.Find(New Object() {ChangeInfoId, RecordType}), RecordInfoRow)
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As RecordInfoDataTable = CType(MyBase.Clone, RecordInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RecordInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnRecordType = MyBase.Columns("RecordType")
            Me.columnName = MyBase.Columns("Name")
            Me.columnRequired = MyBase.Columns("Required")
            Me.columnColumnCount = MyBase.Columns("ColumnCount")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnRecordType = New Global.System.Data.DataColumn("RecordType", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRecordType)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnName)
            Me.columnRequired = New Global.System.Data.DataColumn("Required", GetType(Boolean), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRequired)
            Me.columnColumnCount = New Global.System.Data.DataColumn("ColumnCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnColumnCount)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("RecordInfoKey", New Global.System.Data.DataColumn() {Me.columnChangeInfoId, Me.columnRecordType}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RecordInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RecordInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent RecordInfoRowChanged(Me, New RecordInfoRowChangeEvent(CType(e.Row, RecordInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent RecordInfoRowChanging(Me, New RecordInfoRowChangeEvent(CType(e.Row, RecordInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class RecordInfoRow
        Inherits Global.System.Data.DataRow

        Private tableRecordInfo As RecordInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRecordInfo = CType(Me.Table, RecordInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRecordInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableRecordInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableRecordInfo.ChangeInfoIdColumn)
        End Function

        Public Property RecordType() As String
            Get
                If Me.IsRecordTypeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRecordInfo.RecordTypeColumn), String)
            End Get
            Set
                Me(Me.tableRecordInfo.RecordTypeColumn) = value
            End Set
        End Property

        Public Function IsRecordTypeNull() As Boolean
            Return Me.IsNull(Me.tableRecordInfo.RecordTypeColumn)
        End Function

        Public Property Name() As String
            Get
                If Me.IsNameNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRecordInfo.NameColumn), String)
            End Get
            Set
                Me(Me.tableRecordInfo.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableRecordInfo.NameColumn)
        End Function

        Public Property Required() As Boolean
            Get
                If Me.IsRequiredNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableRecordInfo.RequiredColumn), Boolean)
            End Get
            Set
                Me(Me.tableRecordInfo.RequiredColumn) = value
            End Set
        End Property

        Public Function IsRequiredNull() As Boolean
            Return Me.IsNull(Me.tableRecordInfo.RequiredColumn)
        End Function

        Public Property ColumnCount() As Integer
            Get
                If Me.IsColumnCountNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableRecordInfo.ColumnCountColumn), Integer)
            End Get
            Set
                Me(Me.tableRecordInfo.ColumnCountColumn) = value
            End Set
        End Property

        Public Function IsColumnCountNull() As Boolean
            Return Me.IsNull(Me.tableRecordInfo.ColumnCountColumn)
        End Function

        Public Function GetColumnInfoRows() As ColumnInfoRow()
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("RecordInfo_ColumnInfo")), ColumnInfoRow())
        End Function
    End Class

    Public Class RecordInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As RecordInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As RecordInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As RecordInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub RecordInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As RecordInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class ColumnInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of ColumnInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnSequence As Global.System.Data.DataColumn
        Private columnRecordType As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnAttribute As Global.System.Data.DataColumn
        Private columnMaxLength As Global.System.Data.DataColumn
        Private columnMinLength As Global.System.Data.DataColumn
        Private columnMaxValue As Global.System.Data.DataColumn
        Private columnMinValue As Global.System.Data.DataColumn
        Private columnCodeNumber As Global.System.Data.DataColumn
        Private columnErrorCode As Global.System.Data.DataColumn
        Private columnRequired As Global.System.Data.DataColumn
        Private columnGroupKey As Global.System.Data.DataColumn
        Private columnIgnoreZero As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "ColumnInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property SequenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSequence
            End Get
        End Property

        Public ReadOnly Property RecordTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecordType
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Public ReadOnly Property AttributeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttribute
            End Get
        End Property

        Public ReadOnly Property MaxLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaxLength
            End Get
        End Property

        Public ReadOnly Property MinLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMinLength
            End Get
        End Property

        Public ReadOnly Property MaxValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaxValue
            End Get
        End Property

        Public ReadOnly Property MinValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMinValue
            End Get
        End Property

        Public ReadOnly Property CodeNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodeNumber
            End Get
        End Property

        Public ReadOnly Property ErrorCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorCode
            End Get
        End Property

        Public ReadOnly Property RequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRequired
            End Get
        End Property

        Public ReadOnly Property GroupKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupKey
            End Get
        End Property

        Public ReadOnly Property IgnoreZeroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIgnoreZero
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As ColumnInfoRow
            Get
                Return CType(Me.Rows(index), ColumnInfoRow)
            End Get
        End Property

        Public Event ColumnInfoRowChanging As ColumnInfoRowChangeEventHandler

        Public Event ColumnInfoRowChanged As ColumnInfoRowChangeEventHandler

        Public Function FindByChangeInfoIdSequenceRecordType(ByVal ChangeInfoId As String, ByVal Sequence As Integer, ByVal RecordType As String) As ColumnInfoRow
            Return CType(Me.Rows.Find(New Object() {ChangeInfoId, Sequence, RecordType}), ColumnInfoRow)
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ColumnInfoDataTable = CType(MyBase.Clone, ColumnInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ColumnInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnSequence = MyBase.Columns("Sequence")
            Me.columnRecordType = MyBase.Columns("RecordType")
            Me.columnName = MyBase.Columns("Name")
            Me.columnAttribute = MyBase.Columns("Attribute")
            Me.columnMaxLength = MyBase.Columns("MaxLength")
            Me.columnMinLength = MyBase.Columns("MinLength")
            Me.columnMaxValue = MyBase.Columns("MaxValue")
            Me.columnMinValue = MyBase.Columns("MinValue")
            Me.columnCodeNumber = MyBase.Columns("CodeNumber")
            Me.columnErrorCode = MyBase.Columns("ErrorCode")
            Me.columnRequired = MyBase.Columns("Required")
            Me.columnGroupKey = MyBase.Columns("GroupKey")
            Me.columnIgnoreZero = MyBase.Columns("IgnoreZero")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnSequence = New Global.System.Data.DataColumn("Sequence", GetType(Integer), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnSequence)
            Me.columnRecordType = New Global.System.Data.DataColumn("RecordType", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRecordType)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnName)
            Me.columnAttribute = New Global.System.Data.DataColumn("Attribute", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnAttribute)
            Me.columnAttribute.DefaultValue = "AlphabetNumber"
            Me.columnMaxLength = New Global.System.Data.DataColumn("MaxLength", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnMaxLength)
            Me.columnMaxLength.DefaultValue = "20"
            Me.columnMinLength = New Global.System.Data.DataColumn("MinLength", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnMinLength)
            Me.columnMaxValue = New Global.System.Data.DataColumn("MaxValue", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnMaxValue)
            Me.columnMinValue = New Global.System.Data.DataColumn("MinValue", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnMinValue)
            Me.columnCodeNumber = New Global.System.Data.DataColumn("CodeNumber", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnCodeNumber)
            Me.columnErrorCode = New Global.System.Data.DataColumn("ErrorCode", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnErrorCode)
            Me.columnRequired = New Global.System.Data.DataColumn("Required", GetType(Boolean), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRequired)
            Me.columnRequired.DefaultValue = False
            Me.columnGroupKey = New Global.System.Data.DataColumn("GroupKey", GetType(Boolean), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnGroupKey)
            Me.columnGroupKey.DefaultValue = False
            Me.columnIgnoreZero = New Global.System.Data.DataColumn("IgnoreZero", GetType(Boolean), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnIgnoreZero)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ColumnInfoKey", New Global.System.Data.DataColumn() {Me.columnChangeInfoId, Me.columnSequence, Me.columnRecordType}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ColumnInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ColumnInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ColumnInfoRowChanged(Me, New ColumnInfoRowChangeEvent(CType(e.Row, ColumnInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ColumnInfoRowChanging(Me, New ColumnInfoRowChangeEvent(CType(e.Row, ColumnInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class ColumnInfoRow
        Inherits Global.System.Data.DataRow

        Private tableColumnInfo As ColumnInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableColumnInfo = CType(Me.Table, ColumnInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.ChangeInfoIdColumn)
        End Function

        Public Property Sequence() As Integer
            Get
                If Me.IsSequenceNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableColumnInfo.SequenceColumn), Integer)
            End Get
            Set
                Me(Me.tableColumnInfo.SequenceColumn) = value
            End Set
        End Property

        Public Function IsSequenceNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.SequenceColumn)
        End Function

        Public Property RecordType() As String
            Get
                If Me.IsRecordTypeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.RecordTypeColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.RecordTypeColumn) = value
            End Set
        End Property

        Public Function IsRecordTypeNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.RecordTypeColumn)
        End Function

        Public Property Name() As String
            Get
                If Me.IsNameNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.NameColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.NameColumn)
        End Function

        Public Property Attribute() As String
            Get
                If Me.IsAttributeNull() Then
                    Return "AlphabetNumber"
                End If
                Return CType(Me(Me.tableColumnInfo.AttributeColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.AttributeColumn) = value
            End Set
        End Property

        Public Function IsAttributeNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.AttributeColumn)
        End Function

        Public Property MaxLength() As String
            Get
                If Me.IsMaxLengthNull() Then
                    Return "20"
                End If
                Return CType(Me(Me.tableColumnInfo.MaxLengthColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.MaxLengthColumn) = value
            End Set
        End Property

        Public Function IsMaxLengthNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.MaxLengthColumn)
        End Function

        Public Property MinLength() As String
            Get
                If Me.IsMinLengthNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.MinLengthColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.MinLengthColumn) = value
            End Set
        End Property

        Public Function IsMinLengthNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.MinLengthColumn)
        End Function

        Public Property MaxValue() As String
            Get
                If Me.IsMaxValueNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.MaxValueColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.MaxValueColumn) = value
            End Set
        End Property

        Public Function IsMaxValueNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.MaxValueColumn)
        End Function

        Public Property MinValue() As String
            Get
                If Me.IsMinValueNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.MinValueColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.MinValueColumn) = value
            End Set
        End Property

        Public Function IsMinValueNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.MinValueColumn)
        End Function

        Public Property CodeNumber() As String
            Get
                If Me.IsCodeNumberNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.CodeNumberColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.CodeNumberColumn) = value
            End Set
        End Property

        Public Function IsCodeNumberNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.CodeNumberColumn)
        End Function

        Public Property ErrorCode() As String
            Get
                If Me.IsErrorCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableColumnInfo.ErrorCodeColumn), String)
            End Get
            Set
                Me(Me.tableColumnInfo.ErrorCodeColumn) = value
            End Set
        End Property

        Public Function IsErrorCodeNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.ErrorCodeColumn)
        End Function

        Public Property Required() As Boolean
            Get
                If Me.IsRequiredNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableColumnInfo.RequiredColumn), Boolean)
            End Get
            Set
                Me(Me.tableColumnInfo.RequiredColumn) = value
            End Set
        End Property

        Public Function IsRequiredNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.RequiredColumn)
        End Function

        Public Property GroupKey() As Boolean
            Get
                If Me.IsGroupKeyNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableColumnInfo.GroupKeyColumn), Boolean)
            End Get
            Set
                Me(Me.tableColumnInfo.GroupKeyColumn) = value
            End Set
        End Property

        Public Function IsGroupKeyNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.GroupKeyColumn)
        End Function

        Public Property IgnoreZero() As Boolean
            Get
                If Me.IsIgnoreZeroNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableColumnInfo.IgnoreZeroColumn), Boolean)
            End Get
            Set
                Me(Me.tableColumnInfo.IgnoreZeroColumn) = value
            End Set
        End Property

        Public Function IsIgnoreZeroNull() As Boolean
            Return Me.IsNull(Me.tableColumnInfo.IgnoreZeroColumn)
        End Function

        Public Function GetEnumInfoRows() As EnumInfoRow()
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("ColumnInfo_EnumInfo")), EnumInfoRow())
        End Function

        Public Function GetCodeInfoRows() As CodeInfoRow()
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("ColumnInfo_CodeInfo")), CodeInfoRow())
        End Function
    End Class

    Public Class ColumnInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ColumnInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ColumnInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ColumnInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub ColumnInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As ColumnInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class EnumInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of EnumInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnEnumValue As Global.System.Data.DataColumn
        Private columnSequence As Global.System.Data.DataColumn
        Private columnRecordType As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnRequiredColumns As Global.System.Data.DataColumn
        Private columnRequiredRecordTypeCode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "EnumInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property EnumValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEnumValue
            End Get
        End Property

        Public ReadOnly Property SequenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSequence
            End Get
        End Property

        Public ReadOnly Property RecordTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecordType
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Public ReadOnly Property RequiredColumnsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRequiredColumns
            End Get
        End Property

        Public ReadOnly Property RequiredRecordTypeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRequiredRecordTypeCode
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As EnumInfoRow
            Get
                Return CType(Me.Rows(index), EnumInfoRow)
            End Get
        End Property

        Public Event EnumInfoRowChanging As EnumInfoRowChangeEventHandler

        Public Event EnumInfoRowChanged As EnumInfoRowChangeEventHandler

        Public Function FindByChangeInfoIdEnumValueSequenceRecordType(ByVal ChangeInfoId As String, ByVal EnumValue As String, ByVal Sequence As Integer, ByVal RecordType As String) As EnumInfoRow
            Return CType(Me.Rows.Find(New Object() {ChangeInfoId, EnumValue, Sequence, RecordType}), EnumInfoRow)
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As EnumInfoDataTable = CType(MyBase.Clone, EnumInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EnumInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnEnumValue = MyBase.Columns("EnumValue")
            Me.columnSequence = MyBase.Columns("Sequence")
            Me.columnRecordType = MyBase.Columns("RecordType")
            Me.columnName = MyBase.Columns("Name")
            Me.columnRequiredColumns = MyBase.Columns("RequiredColumns")
            Me.columnRequiredRecordTypeCode = MyBase.Columns("RequiredRecordTypeCode")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnEnumValue = New Global.System.Data.DataColumn("EnumValue", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnEnumValue)
            Me.columnSequence = New Global.System.Data.DataColumn("Sequence", GetType(Integer), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnSequence)
            Me.columnRecordType = New Global.System.Data.DataColumn("RecordType", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRecordType)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnName)
            Me.columnRequiredColumns = New Global.System.Data.DataColumn("RequiredColumns", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRequiredColumns)
            Me.columnRequiredRecordTypeCode = New Global.System.Data.DataColumn("RequiredRecordTypeCode", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnRequiredRecordTypeCode)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("EnumInfoKey", New Global.System.Data.DataColumn() {Me.columnChangeInfoId, Me.columnEnumValue, Me.columnSequence, Me.columnRecordType}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EnumInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EnumInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent EnumInfoRowChanged(Me, New EnumInfoRowChangeEvent(CType(e.Row, EnumInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent EnumInfoRowChanging(Me, New EnumInfoRowChangeEvent(CType(e.Row, EnumInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class EnumInfoRow
        Inherits Global.System.Data.DataRow

        Private tableEnumInfo As EnumInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableEnumInfo = CType(Me.Table, EnumInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.ChangeInfoIdColumn)
        End Function

        Public Property EnumValue() As String
            Get
                If Me.IsEnumValueNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.EnumValueColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.EnumValueColumn) = value
            End Set
        End Property

        Public Function IsEnumValueNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.EnumValueColumn)
        End Function

        Public Property Sequence() As Integer
            Get
                If Me.IsSequenceNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableEnumInfo.SequenceColumn), Integer)
            End Get
            Set
                Me(Me.tableEnumInfo.SequenceColumn) = value
            End Set
        End Property

        Public Function IsSequenceNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.SequenceColumn)
        End Function

        Public Property RecordType() As String
            Get
                If Me.IsRecordTypeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.RecordTypeColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.RecordTypeColumn) = value
            End Set
        End Property

        Public Function IsRecordTypeNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.RecordTypeColumn)
        End Function

        Public Property Name() As String
            Get
                If Me.IsNameNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.NameColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.NameColumn)
        End Function

        Public Property RequiredColumns() As String
            Get
                If Me.IsRequiredColumnsNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.RequiredColumnsColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.RequiredColumnsColumn) = value
            End Set
        End Property

        Public Function IsRequiredColumnsNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.RequiredColumnsColumn)
        End Function

        Public Property RequiredRecordTypeCode() As String
            Get
                If Me.IsRequiredRecordTypeCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableEnumInfo.RequiredRecordTypeCodeColumn), String)
            End Get
            Set
                Me(Me.tableEnumInfo.RequiredRecordTypeCodeColumn) = value
            End Set
        End Property

        Public Function IsRequiredRecordTypeCodeNull() As Boolean
            Return Me.IsNull(Me.tableEnumInfo.RequiredRecordTypeCodeColumn)
        End Function
    End Class

    Public Class EnumInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As EnumInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As EnumInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As EnumInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub EnumInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As EnumInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class CodeInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of CodeInfoRow)
        Private columnCodeNumber As Global.System.Data.DataColumn
        Private columnValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "CodeInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property CodeNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodeNumber
            End Get
        End Property

        Public ReadOnly Property ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValue
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As CodeInfoRow
            Get
                Return CType(Me.Rows(index), CodeInfoRow)
            End Get
        End Property

        Public Event CodeInfoRowChanging As CodeInfoRowChangeEventHandler

        Public Event CodeInfoRowChanged As CodeInfoRowChangeEventHandler

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CodeInfoDataTable = CType(MyBase.Clone, CodeInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CodeInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnCodeNumber = MyBase.Columns("CodeNumber")
            Me.columnValue = MyBase.Columns("Value")
        End Sub

        Private Sub InitClass()
            Me.columnCodeNumber = New Global.System.Data.DataColumn("CodeNumber", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnCodeNumber)
            Me.columnValue = New Global.System.Data.DataColumn("Value", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnValue)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("CodeInfoKey", New Global.System.Data.DataColumn() {Me.columnCodeNumber, Me.columnValue}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CodeInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CodeInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CodeInfoRowChanged(Me, New CodeInfoRowChangeEvent(CType(e.Row, CodeInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CodeInfoRowChanging(Me, New CodeInfoRowChangeEvent(CType(e.Row, CodeInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class CodeInfoRow
        Inherits Global.System.Data.DataRow

        Private tableCodeInfo As CodeInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCodeInfo = CType(Me.Table, CodeInfoDataTable)
        End Sub

        Public Property CodeNumber() As String
            Get
                If Me.IsCodeNumberNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableCodeInfo.CodeNumberColumn), String)
            End Get
            Set
                Me(Me.tableCodeInfo.CodeNumberColumn) = value
            End Set
        End Property

        Public Function IsCodeNumberNull() As Boolean
            Return Me.IsNull(Me.tableCodeInfo.CodeNumberColumn)
        End Function

        Public Property Value() As String
            Get
                If Me.IsValueNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableCodeInfo.ValueColumn), String)
            End Get
            Set
                Me(Me.tableCodeInfo.ValueColumn) = value
            End Set
        End Property

        Public Function IsValueNull() As Boolean
            Return Me.IsNull(Me.tableCodeInfo.ValueColumn)
        End Function
    End Class

    Public Class CodeInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As CodeInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As CodeInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As CodeInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub CodeInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As CodeInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class BusinessEstablishmentCodeDataTable
        Inherits Global.System.Data.TypedTableBase(Of BusinessEstablishmentCodeRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnBusinessEstablishmentCode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "BusinessEstablishmentCode"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property BusinessEstablishmentCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBusinessEstablishmentCode
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As BusinessEstablishmentCodeRow
            Get
                Return CType(Me.Rows(index), BusinessEstablishmentCodeRow)
            End Get
        End Property

        Public Event BusinessEstablishmentCodeRowChanging As BusinessEstablishmentCodeRowChangeEventHandler

        Public Event BusinessEstablishmentCodeRowChanged As BusinessEstablishmentCodeRowChangeEventHandler

        Public Function FindByChangeInfoIdBusinessEstablishmentCode(ByVal ChangeInfoId As String, ByVal BusinessEstablishmentCode As String) As BusinessEstablishmentCodeRow
            Return CType(Me.Rows.Find(New Object() {ChangeInfoId, BusinessEstablishmentCode}), BusinessEstablishmentCodeRow)
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BusinessEstablishmentCodeDataTable = CType(MyBase.Clone, BusinessEstablishmentCodeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BusinessEstablishmentCodeDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnBusinessEstablishmentCode = MyBase.Columns("BusinessEstablishmentCode")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnBusinessEstablishmentCode = New Global.System.Data.DataColumn("BusinessEstablishmentCode", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnBusinessEstablishmentCode)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("BusinessEstablishmentCodeKey", New Global.System.Data.DataColumn() {Me.columnChangeInfoId, Me.columnBusinessEstablishmentCode}, True))
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BusinessEstablishmentCodeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BusinessEstablishmentCodeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent BusinessEstablishmentCodeRowChanged(Me, New BusinessEstablishmentCodeRowChangeEvent(CType(e.Row, BusinessEstablishmentCodeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent BusinessEstablishmentCodeRowChanging(Me, New BusinessEstablishmentCodeRowChangeEvent(CType(e.Row, BusinessEstablishmentCodeRow), e.Action))
        End Sub
    End Class

    Partial Public Class BusinessEstablishmentCodeRow
        Inherits Global.System.Data.DataRow

        Private tableBusinessEstablishmentCode As BusinessEstablishmentCodeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBusinessEstablishmentCode = CType(Me.Table, BusinessEstablishmentCodeDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableBusinessEstablishmentCode.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableBusinessEstablishmentCode.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableBusinessEstablishmentCode.ChangeInfoIdColumn)
        End Function

        Public Property BusinessEstablishmentCode() As String
            Get
                If Me.IsBusinessEstablishmentCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableBusinessEstablishmentCode.BusinessEstablishmentCodeColumn), String)
            End Get
            Set
                Me(Me.tableBusinessEstablishmentCode.BusinessEstablishmentCodeColumn) = value
            End Set
        End Property

        Public Function IsBusinessEstablishmentCodeNull() As Boolean
            Return Me.IsNull(Me.tableBusinessEstablishmentCode.BusinessEstablishmentCodeColumn)
        End Function
    End Class

    Public Class BusinessEstablishmentCodeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As BusinessEstablishmentCodeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As BusinessEstablishmentCodeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As BusinessEstablishmentCodeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub BusinessEstablishmentCodeRowChangeEventHandler(ByVal sender As Object, ByVal e As BusinessEstablishmentCodeRowChangeEvent)
End Class
