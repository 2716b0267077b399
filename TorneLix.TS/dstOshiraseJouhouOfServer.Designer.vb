'''<summary>
'''サーバーから返却されたお知らせ情報取得の結果です。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstOshiraseJouhouOfServer
    Inherits Global.System.Data.DataSet
    Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
    Private tableOshiraseJouhouShutokuJouhou As OshiraseJouhouShutokuJouhouDataTable
    Private tableOshiraseJouhou As OshiraseJouhouDataTable
    Private tableOshiraseSakujoJouhou As OshiraseSakujoJouhouDataTable
    Private tableTanisuuhyouKoushinJouhou As TanisuuhyouKoushinJouhouDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property ShoriKekkaJouhou() As ShoriKekkaJouhouDataTable
        Get
            Return Me.tableShoriKekkaJouhou
        End Get
    End Property
    Public ReadOnly Property OshiraseJouhouShutokuJouhou() As OshiraseJouhouShutokuJouhouDataTable
        Get
            Return Me.tableOshiraseJouhouShutokuJouhou
        End Get
    End Property
    Public ReadOnly Property OshiraseJouhou() As OshiraseJouhouDataTable
        Get
            Return Me.tableOshiraseJouhou
        End Get
    End Property
    Public ReadOnly Property OshiraseSakujoJouhou() As OshiraseSakujoJouhouDataTable
        Get
            Return Me.tableOshiraseSakujoJouhou
        End Get
    End Property
    Public ReadOnly Property TanisuuhyouKoushinJouhou() As TanisuuhyouKoushinJouhouDataTable
        Get
            Return Me.tableTanisuuhyouKoushinJouhou
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstOshiraseJouhouOfServer = CType(MyBase.Clone,dstOshiraseJouhouOfServer)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableShoriKekkaJouhou = CType(MyBase.Tables("ShoriKekkaJouhou"),ShoriKekkaJouhouDataTable)
        If (Not (Me.tableShoriKekkaJouhou) Is Nothing) Then
            Me.tableShoriKekkaJouhou.InitVars
        End If
        Me.tableOshiraseJouhouShutokuJouhou = CType(MyBase.Tables("OshiraseJouhouShutokuJouhou"),OshiraseJouhouShutokuJouhouDataTable)
        If (Not (Me.tableOshiraseJouhouShutokuJouhou) Is Nothing) Then
            Me.tableOshiraseJouhouShutokuJouhou.InitVars
        End If
        Me.tableOshiraseJouhou = CType(MyBase.Tables("OshiraseJouhou"),OshiraseJouhouDataTable)
        If (Not (Me.tableOshiraseJouhou) Is Nothing) Then
            Me.tableOshiraseJouhou.InitVars
        End If
        Me.tableOshiraseSakujoJouhou = CType(MyBase.Tables("OshiraseSakujoJouhou"),OshiraseSakujoJouhouDataTable)
        If (Not (Me.tableOshiraseSakujoJouhou) Is Nothing) Then
            Me.tableOshiraseSakujoJouhou.InitVars
        End If
        Me.tableTanisuuhyouKoushinJouhou = CType(MyBase.Tables("TanisuuhyouKoushinJouhou"),TanisuuhyouKoushinJouhouDataTable)
        If (Not (Me.tableTanisuuhyouKoushinJouhou) Is Nothing) Then
            Me.tableTanisuuhyouKoushinJouhou.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstOshiraseJouhouOfServer"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableShoriKekkaJouhou = New ShoriKekkaJouhouDataTable()
        MyBase.Tables.Add(Me.tableShoriKekkaJouhou)
        Me.tableOshiraseJouhouShutokuJouhou = New OshiraseJouhouShutokuJouhouDataTable()
        MyBase.Tables.Add(Me.tableOshiraseJouhouShutokuJouhou)
        Me.tableOshiraseJouhou = New OshiraseJouhouDataTable()
        MyBase.Tables.Add(Me.tableOshiraseJouhou)
        Me.tableOshiraseSakujoJouhou = New OshiraseSakujoJouhouDataTable()
        MyBase.Tables.Add(Me.tableOshiraseSakujoJouhou)
        Me.tableTanisuuhyouKoushinJouhou = New TanisuuhyouKoushinJouhouDataTable()
        MyBase.Tables.Add(Me.tableTanisuuhyouKoushinJouhou)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ShoriKekkaJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnKekkaCode As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "ShoriKekkaJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property KekkaCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKekkaCode
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As ShoriKekkaJouhouRow
            Get
                Return CType(Me.Rows(index),ShoriKekkaJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ShoriKekkaJouhouDataTable = CType(MyBase.Clone,ShoriKekkaJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ShoriKekkaJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnKekkaCode = MyBase.Columns("KekkaCode")
        End Sub
        Private Sub InitClass()
            Me.columnKekkaCode = New Global.System.Data.DataColumn("KekkaCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKekkaCode)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ShoriKekkaJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ShoriKekkaJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ShoriKekkaJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableShoriKekkaJouhou = CType(Me.Table,ShoriKekkaJouhouDataTable)
        End Sub
        Public Property KekkaCode() As String
            Get
                Return If(Me.IsNull(Me.tableShoriKekkaJouhou.KekkaCodeColumn), String.Empty, CType(Me(Me.tableShoriKekkaJouhou.KekkaCodeColumn),String))
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.KekkaCodeColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class OshiraseJouhouShutokuJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnOshiraseJouhouShutokuNichiji As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "OshiraseJouhouShutokuJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property OshiraseJouhouShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseJouhouShutokuNichiji
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As OshiraseJouhouShutokuJouhouRow
            Get
                Return CType(Me.Rows(index),OshiraseJouhouShutokuJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OshiraseJouhouShutokuJouhouDataTable = CType(MyBase.Clone,OshiraseJouhouShutokuJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OshiraseJouhouShutokuJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnOshiraseJouhouShutokuNichiji = MyBase.Columns("OshiraseJouhouShutokuNichiji")
        End Sub
        Private Sub InitClass()
            Me.columnOshiraseJouhouShutokuNichiji = New Global.System.Data.DataColumn("OshiraseJouhouShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseJouhouShutokuNichiji)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OshiraseJouhouShutokuJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OshiraseJouhouShutokuJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OshiraseJouhouShutokuJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableOshiraseJouhouShutokuJouhou As OshiraseJouhouShutokuJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOshiraseJouhouShutokuJouhou = CType(Me.Table,OshiraseJouhouShutokuJouhouDataTable)
        End Sub
        Public Property OshiraseJouhouShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhouShutokuJouhou.OshiraseJouhouShutokuNichijiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhouShutokuJouhou.OshiraseJouhouShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhouShutokuJouhou.OshiraseJouhouShutokuNichijiColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class OshiraseJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnOshiraseBangou As Global.System.Data.DataColumn
        Private columnOshiraseShikibetsuKubun As Global.System.Data.DataColumn
        Private columnOshiraseCategoryCode As Global.System.Data.DataColumn
        Private columnOshiraseCategoryMei As Global.System.Data.DataColumn
        Private columnOshiraseSubCategoryMei As Global.System.Data.DataColumn
        Private columnTitle As Global.System.Data.DataColumn
        Private columnOshiraseNaiyou As Global.System.Data.DataColumn
        Private columnTeijiKaishibi As Global.System.Data.DataColumn
        Private columnTeijiShuuryoubi As Global.System.Data.DataColumn
        Private columnKoushinNichiji As Global.System.Data.DataColumn
        Private columnJitsuKoushinNichiji As Global.System.Data.DataColumn
        Private columnKoushinUserCode As Global.System.Data.DataColumn
        Private columnKidokuFlag As Global.System.Data.DataColumn
        Private columnSagyouIraiFlag As Global.System.Data.DataColumn
        Private columnShinchakuJouhouFlag As Global.System.Data.DataColumn
        Private columnTenpuFileMei1 As Global.System.Data.DataColumn
        Private columnTenpuFileMei2 As Global.System.Data.DataColumn
        Private columnTenpuFileMei3 As Global.System.Data.DataColumn
        Private columnTenpuFileMei4 As Global.System.Data.DataColumn
        Private columnTenpuFileMei5 As Global.System.Data.DataColumn
        Private columnTenpuFileSize1 As Global.System.Data.DataColumn
        Private columnTenpuFileSize2 As Global.System.Data.DataColumn
        Private columnTenpuFileSize3 As Global.System.Data.DataColumn
        Private columnTenpuFileSize4 As Global.System.Data.DataColumn
        Private columnTenpuFileSize5 As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "OshiraseJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property OshiraseBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseBangou
            End Get
        End Property
        Public ReadOnly Property OshiraseShikibetsuKubunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseShikibetsuKubun
            End Get
        End Property
        Public ReadOnly Property OshiraseCategoryCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseCategoryCode
            End Get
        End Property
        Public ReadOnly Property OshiraseCategoryMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseCategoryMei
            End Get
        End Property
        Public ReadOnly Property OshiraseSubCategoryMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseSubCategoryMei
            End Get
        End Property
        Public ReadOnly Property TitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTitle
            End Get
        End Property
        Public ReadOnly Property OshiraseNaiyouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseNaiyou
            End Get
        End Property
        Public ReadOnly Property TeijiKaishibiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeijiKaishibi
            End Get
        End Property
        Public ReadOnly Property TeijiShuuryoubiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeijiShuuryoubi
            End Get
        End Property
        Public ReadOnly Property KoushinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoushinNichiji
            End Get
        End Property
        Public ReadOnly Property JitsuKoushinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJitsuKoushinNichiji
            End Get
        End Property
        Public ReadOnly Property KoushinUserCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoushinUserCode
            End Get
        End Property
        Public ReadOnly Property KidokuFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKidokuFlag
            End Get
        End Property
        Public ReadOnly Property SagyouIraiFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSagyouIraiFlag
            End Get
        End Property
        Public ReadOnly Property ShinchakuJouhouFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuJouhouFlag
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei1
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei2
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei3
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei4
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei5
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize1
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize2
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize3
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize4
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize5
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As OshiraseJouhouRow
            Get
                Return CType(Me.Rows(index),OshiraseJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OshiraseJouhouDataTable = CType(MyBase.Clone,OshiraseJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OshiraseJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnOshiraseBangou = MyBase.Columns("OshiraseBangou")
            Me.columnOshiraseShikibetsuKubun = MyBase.Columns("OshiraseShikibetsuKubun")
            Me.columnOshiraseCategoryCode = MyBase.Columns("OshiraseCategoryCode")
            Me.columnOshiraseCategoryMei = MyBase.Columns("OshiraseCategoryMei")
            Me.columnOshiraseSubCategoryMei = MyBase.Columns("OshiraseSubCategoryMei")
            Me.columnTitle = MyBase.Columns("Title")
            Me.columnOshiraseNaiyou = MyBase.Columns("OshiraseNaiyou")
            Me.columnTeijiKaishibi = MyBase.Columns("TeijiKaishibi")
            Me.columnTeijiShuuryoubi = MyBase.Columns("TeijiShuuryoubi")
            Me.columnKoushinNichiji = MyBase.Columns("KoushinNichiji")
            Me.columnJitsuKoushinNichiji = MyBase.Columns("JitsuKoushinNichiji")
            Me.columnKoushinUserCode = MyBase.Columns("KoushinUserCode")
            Me.columnKidokuFlag = MyBase.Columns("KidokuFlag")
            Me.columnSagyouIraiFlag = MyBase.Columns("SagyouIraiFlag")
            Me.columnShinchakuJouhouFlag = MyBase.Columns("ShinchakuJouhouFlag")
            Me.columnTenpuFileMei1 = MyBase.Columns("TenpuFileMei1")
            Me.columnTenpuFileMei2 = MyBase.Columns("TenpuFileMei2")
            Me.columnTenpuFileMei3 = MyBase.Columns("TenpuFileMei3")
            Me.columnTenpuFileMei4 = MyBase.Columns("TenpuFileMei4")
            Me.columnTenpuFileMei5 = MyBase.Columns("TenpuFileMei5")
            Me.columnTenpuFileSize1 = MyBase.Columns("TenpuFileSize1")
            Me.columnTenpuFileSize2 = MyBase.Columns("TenpuFileSize2")
            Me.columnTenpuFileSize3 = MyBase.Columns("TenpuFileSize3")
            Me.columnTenpuFileSize4 = MyBase.Columns("TenpuFileSize4")
            Me.columnTenpuFileSize5 = MyBase.Columns("TenpuFileSize5")
        End Sub
        Private Sub InitClass()
            Me.columnOshiraseBangou = New Global.System.Data.DataColumn("OshiraseBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseBangou)
            Me.columnOshiraseShikibetsuKubun = New Global.System.Data.DataColumn("OshiraseShikibetsuKubun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseShikibetsuKubun)
            Me.columnOshiraseCategoryCode = New Global.System.Data.DataColumn("OshiraseCategoryCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseCategoryCode)
            Me.columnOshiraseCategoryMei = New Global.System.Data.DataColumn("OshiraseCategoryMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseCategoryMei)
            Me.columnOshiraseSubCategoryMei = New Global.System.Data.DataColumn("OshiraseSubCategoryMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseSubCategoryMei)
            Me.columnTitle = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.columnOshiraseNaiyou = New Global.System.Data.DataColumn("OshiraseNaiyou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseNaiyou)
            Me.columnTeijiKaishibi = New Global.System.Data.DataColumn("TeijiKaishibi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeijiKaishibi)
            Me.columnTeijiShuuryoubi = New Global.System.Data.DataColumn("TeijiShuuryoubi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeijiShuuryoubi)
            Me.columnKoushinNichiji = New Global.System.Data.DataColumn("KoushinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoushinNichiji)
            Me.columnJitsuKoushinNichiji = New Global.System.Data.DataColumn("JitsuKoushinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJitsuKoushinNichiji)
            Me.columnKoushinUserCode = New Global.System.Data.DataColumn("KoushinUserCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoushinUserCode)
            Me.columnKidokuFlag = New Global.System.Data.DataColumn("KidokuFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKidokuFlag)
            Me.columnSagyouIraiFlag = New Global.System.Data.DataColumn("SagyouIraiFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSagyouIraiFlag)
            Me.columnShinchakuJouhouFlag = New Global.System.Data.DataColumn("ShinchakuJouhouFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuJouhouFlag)
            Me.columnTenpuFileMei1 = New Global.System.Data.DataColumn("TenpuFileMei1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei1)
            Me.columnTenpuFileMei2 = New Global.System.Data.DataColumn("TenpuFileMei2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei2)
            Me.columnTenpuFileMei3 = New Global.System.Data.DataColumn("TenpuFileMei3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei3)
            Me.columnTenpuFileMei4 = New Global.System.Data.DataColumn("TenpuFileMei4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei4)
            Me.columnTenpuFileMei5 = New Global.System.Data.DataColumn("TenpuFileMei5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei5)
            Me.columnTenpuFileSize1 = New Global.System.Data.DataColumn("TenpuFileSize1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize1)
            Me.columnTenpuFileSize2 = New Global.System.Data.DataColumn("TenpuFileSize2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize2)
            Me.columnTenpuFileSize3 = New Global.System.Data.DataColumn("TenpuFileSize3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize3)
            Me.columnTenpuFileSize4 = New Global.System.Data.DataColumn("TenpuFileSize4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize4)
            Me.columnTenpuFileSize5 = New Global.System.Data.DataColumn("TenpuFileSize5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize5)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OshiraseJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OshiraseJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OshiraseJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableOshiraseJouhou As OshiraseJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOshiraseJouhou = CType(Me.Table,OshiraseJouhouDataTable)
        End Sub
        Public Property OshiraseBangou() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseBangouColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseBangouColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseBangouColumn) = value
            End Set
        End Property
        Public Property OshiraseShikibetsuKubun() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseShikibetsuKubunColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseShikibetsuKubunColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseShikibetsuKubunColumn) = value
            End Set
        End Property
        Public Property OshiraseCategoryCode() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseCategoryCodeColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseCategoryCodeColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseCategoryCodeColumn) = value
            End Set
        End Property
        Public Property OshiraseCategoryMei() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseCategoryMeiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseCategoryMeiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseCategoryMeiColumn) = value
            End Set
        End Property
        Public Property OshiraseSubCategoryMei() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseSubCategoryMeiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseSubCategoryMeiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseSubCategoryMeiColumn) = value
            End Set
        End Property
        Public Property Title() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TitleColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.TitleColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TitleColumn) = value
            End Set
        End Property
        Public Property OshiraseNaiyou() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.OshiraseNaiyouColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.OshiraseNaiyouColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.OshiraseNaiyouColumn) = value
            End Set
        End Property
        Public Property TeijiKaishibi() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TeijiKaishibiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.TeijiKaishibiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TeijiKaishibiColumn) = value
            End Set
        End Property
        Public Property TeijiShuuryoubi() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TeijiShuuryoubiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.TeijiShuuryoubiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TeijiShuuryoubiColumn) = value
            End Set
        End Property
        Public Property KoushinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.KoushinNichijiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.KoushinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.KoushinNichijiColumn) = value
            End Set
        End Property
        Public Property JitsuKoushinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.JitsuKoushinNichijiColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.JitsuKoushinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.JitsuKoushinNichijiColumn) = value
            End Set
        End Property
        Public Property KoushinUserCode() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.KoushinUserCodeColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.KoushinUserCodeColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.KoushinUserCodeColumn) = value
            End Set
        End Property
        Public Function IsKoushinUserCodeNull() As Boolean
            Return Me.IsNull(Me.tableOshiraseJouhou.KoushinUserCodeColumn)
        End Function
        Public Property KidokuFlag() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.KidokuFlagColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.KidokuFlagColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.KidokuFlagColumn) = value
            End Set
        End Property
        Public Function IsKidokuFlagNull() As Boolean
            Return Me.IsNull(Me.tableOshiraseJouhou.KidokuFlagColumn)
        End Function
        Public Property SagyouIraiFlag() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.SagyouIraiFlagColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.SagyouIraiFlagColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.SagyouIraiFlagColumn) = value
            End Set
        End Property
        Public Property ShinchakuJouhouFlag() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.ShinchakuJouhouFlagColumn), String.Empty, CType(Me(Me.tableOshiraseJouhou.ShinchakuJouhouFlagColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.ShinchakuJouhouFlagColumn) = value
            End Set
        End Property
        Public Property TenpuFileMei1() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileMei1Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileMei1Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileMei1Column) = value
            End Set
        End Property
        Public Property TenpuFileMei2() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileMei2Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileMei2Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileMei2Column) = value
            End Set
        End Property
        Public Property TenpuFileMei3() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileMei3Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileMei3Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileMei3Column) = value
            End Set
        End Property
        Public Property TenpuFileMei4() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileMei4Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileMei4Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileMei4Column) = value
            End Set
        End Property
        Public Property TenpuFileMei5() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileMei5Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileMei5Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileMei5Column) = value
            End Set
        End Property
        Public Property TenpuFileSize1() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileSize1Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileSize1Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileSize1Column) = value
            End Set
        End Property
        Public Property TenpuFileSize2() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileSize2Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileSize2Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileSize2Column) = value
            End Set
        End Property
        Public Property TenpuFileSize3() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileSize3Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileSize3Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileSize3Column) = value
            End Set
        End Property
        Public Property TenpuFileSize4() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileSize4Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileSize4Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileSize4Column) = value
            End Set
        End Property
        Public Property TenpuFileSize5() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseJouhou.TenpuFileSize5Column), String.Empty, CType(Me(Me.tableOshiraseJouhou.TenpuFileSize5Column),String))
            End Get
            Set
                Me(Me.tableOshiraseJouhou.TenpuFileSize5Column) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class OshiraseSakujoJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnOshiraseBangou As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "OshiraseSakujoJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property OshiraseBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseBangou
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As OshiraseSakujoJouhouRow
            Get
                Return CType(Me.Rows(index),OshiraseSakujoJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OshiraseSakujoJouhouDataTable = CType(MyBase.Clone,OshiraseSakujoJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OshiraseSakujoJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnOshiraseBangou = MyBase.Columns("OshiraseBangou")
        End Sub
        Private Sub InitClass()
            Me.columnOshiraseBangou = New Global.System.Data.DataColumn("OshiraseBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseBangou)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OshiraseSakujoJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OshiraseSakujoJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OshiraseSakujoJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableOshiraseSakujoJouhou As OshiraseSakujoJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOshiraseSakujoJouhou = CType(Me.Table,OshiraseSakujoJouhouDataTable)
        End Sub
        Public Property OshiraseBangou() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseSakujoJouhou.OshiraseBangouColumn), String.Empty, CType(Me(Me.tableOshiraseSakujoJouhou.OshiraseBangouColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseSakujoJouhou.OshiraseBangouColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TanisuuhyouKoushinJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnShichousonBangou As Global.System.Data.DataColumn
        Private columnShichousonMei As Global.System.Data.DataColumn
        Private columnKenCode As Global.System.Data.DataColumn
        Private columnVersion As Global.System.Data.DataColumn
        Private columnFileSize As Global.System.Data.DataColumn
        Private columnMasterKoushinNengappi As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "TanisuuhyouKoushinJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ShichousonBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichousonBangou
            End Get
        End Property
        Public ReadOnly Property ShichousonMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichousonMei
            End Get
        End Property
        Public ReadOnly Property KenCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKenCode
            End Get
        End Property
        Public ReadOnly Property VersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersion
            End Get
        End Property
        Public ReadOnly Property FileSizeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFileSize
            End Get
        End Property
        Public ReadOnly Property MasterKoushinNengappiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMasterKoushinNengappi
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As TanisuuhyouKoushinJouhouRow
            Get
                Return CType(Me.Rows(index),TanisuuhyouKoushinJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TanisuuhyouKoushinJouhouDataTable = CType(MyBase.Clone,TanisuuhyouKoushinJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TanisuuhyouKoushinJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnShichousonBangou = MyBase.Columns("ShichousonBangou")
            Me.columnShichousonMei = MyBase.Columns("ShichousonMei")
            Me.columnKenCode = MyBase.Columns("KenCode")
            Me.columnVersion = MyBase.Columns("Version")
            Me.columnFileSize = MyBase.Columns("FileSize")
            Me.columnMasterKoushinNengappi = MyBase.Columns("MasterKoushinNengappi")
        End Sub
        Private Sub InitClass()
            Me.columnShichousonBangou = New Global.System.Data.DataColumn("ShichousonBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichousonBangou)
            Me.columnShichousonMei = New Global.System.Data.DataColumn("ShichousonMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichousonMei)
            Me.columnKenCode = New Global.System.Data.DataColumn("KenCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKenCode)
            Me.columnVersion = New Global.System.Data.DataColumn("Version", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersion)
            Me.columnFileSize = New Global.System.Data.DataColumn("FileSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFileSize)
            Me.columnMasterKoushinNengappi = New Global.System.Data.DataColumn("MasterKoushinNengappi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMasterKoushinNengappi)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TanisuuhyouKoushinJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TanisuuhyouKoushinJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TanisuuhyouKoushinJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableTanisuuhyouKoushinJouhou As TanisuuhyouKoushinJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTanisuuhyouKoushinJouhou = CType(Me.Table,TanisuuhyouKoushinJouhouDataTable)
        End Sub
        Public Property ShichousonBangou() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.ShichousonBangouColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.ShichousonBangouColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.ShichousonBangouColumn) = value
            End Set
        End Property
        Public Property ShichousonMei() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.ShichousonMeiColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.ShichousonMeiColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.ShichousonMeiColumn) = value
            End Set
        End Property
        Public Property KenCode() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.KenCodeColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.KenCodeColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.KenCodeColumn) = value
            End Set
        End Property
        Public Property Version() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.VersionColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.VersionColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.VersionColumn) = value
            End Set
        End Property
        Public Property FileSize() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.FileSizeColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.FileSizeColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.FileSizeColumn) = value
            End Set
        End Property
        Public Property MasterKoushinNengappi() As String
            Get
                Return If(Me.IsNull(Me.tableTanisuuhyouKoushinJouhou.MasterKoushinNengappiColumn), String.Empty, CType(Me(Me.tableTanisuuhyouKoushinJouhou.MasterKoushinNengappiColumn),String))
            End Get
            Set
                Me(Me.tableTanisuuhyouKoushinJouhou.MasterKoushinNengappiColumn) = value
            End Set
        End Property
    End Class
End Class
