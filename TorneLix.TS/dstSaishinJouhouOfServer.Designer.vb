'''<summary>
'''サーバーから返却された最新情報取得の結果です。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstSaishinJouhouOfServer
    Inherits Global.System.Data.DataSet
    Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
    Private tableSeikyuuJouhouShutokuJouhou As SeikyuuJouhouShutokuJouhouDataTable
    Private tableSeikyuuJouhou As SeikyuuJouhouDataTable
    Private tableTsuuchiBunshoJouhou As TsuuchiBunshoJouhouDataTable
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
    Public ReadOnly Property SeikyuuJouhouShutokuJouhou() As SeikyuuJouhouShutokuJouhouDataTable
        Get
            Return Me.tableSeikyuuJouhouShutokuJouhou
        End Get
    End Property
    Public ReadOnly Property SeikyuuJouhou() As SeikyuuJouhouDataTable
        Get
            Return Me.tableSeikyuuJouhou
        End Get
    End Property
    Public ReadOnly Property TsuuchiBunshoJouhou() As TsuuchiBunshoJouhouDataTable
        Get
            Return Me.tableTsuuchiBunshoJouhou
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstSaishinJouhouOfServer = CType(MyBase.Clone,dstSaishinJouhouOfServer)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableShoriKekkaJouhou = CType(MyBase.Tables("ShoriKekkaJouhou"),ShoriKekkaJouhouDataTable)
        If (Not (Me.tableShoriKekkaJouhou) Is Nothing) Then
            Me.tableShoriKekkaJouhou.InitVars
        End If
        Me.tableSeikyuuJouhouShutokuJouhou = CType(MyBase.Tables("SeikyuuJouhouShutokuJouhou"),SeikyuuJouhouShutokuJouhouDataTable)
        If (Not (Me.tableSeikyuuJouhouShutokuJouhou) Is Nothing) Then
            Me.tableSeikyuuJouhouShutokuJouhou.InitVars
        End If
        Me.tableSeikyuuJouhou = CType(MyBase.Tables("SeikyuuJouhou"),SeikyuuJouhouDataTable)
        If (Not (Me.tableSeikyuuJouhou) Is Nothing) Then
            Me.tableSeikyuuJouhou.InitVars
        End If
        Me.tableTsuuchiBunshoJouhou = CType(MyBase.Tables("TsuuchiBunshoJouhou"),TsuuchiBunshoJouhouDataTable)
        If (Not (Me.tableTsuuchiBunshoJouhou) Is Nothing) Then
            Me.tableTsuuchiBunshoJouhou.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstSaishinJouhouOfServer"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableShoriKekkaJouhou = New ShoriKekkaJouhouDataTable()
        MyBase.Tables.Add(Me.tableShoriKekkaJouhou)
        Me.tableSeikyuuJouhouShutokuJouhou = New SeikyuuJouhouShutokuJouhouDataTable()
        MyBase.Tables.Add(Me.tableSeikyuuJouhouShutokuJouhou)
        Me.tableSeikyuuJouhou = New SeikyuuJouhouDataTable()
        MyBase.Tables.Add(Me.tableSeikyuuJouhou)
        Me.tableTsuuchiBunshoJouhou = New TsuuchiBunshoJouhouDataTable()
        MyBase.Tables.Add(Me.tableTsuuchiBunshoJouhou)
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
    Partial Public Class SeikyuuJouhouShutokuJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnSeikyuuJouhouShutokuNichiji As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "SeikyuuJouhouShutokuJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property SeikyuuJouhouShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuuJouhouShutokuNichiji
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As SeikyuuJouhouShutokuJouhouRow
            Get
                Return CType(Me.Rows(index),SeikyuuJouhouShutokuJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SeikyuuJouhouShutokuJouhouDataTable = CType(MyBase.Clone,SeikyuuJouhouShutokuJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SeikyuuJouhouShutokuJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnSeikyuuJouhouShutokuNichiji = MyBase.Columns("SeikyuuJouhouShutokuNichiji")
        End Sub
        Private Sub InitClass()
            Me.columnSeikyuuJouhouShutokuNichiji = New Global.System.Data.DataColumn("SeikyuuJouhouShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuuJouhouShutokuNichiji)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SeikyuuJouhouShutokuJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SeikyuuJouhouShutokuJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SeikyuuJouhouShutokuJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableSeikyuuJouhouShutokuJouhou As SeikyuuJouhouShutokuJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSeikyuuJouhouShutokuJouhou = CType(Me.Table,SeikyuuJouhouShutokuJouhouDataTable)
        End Sub
        Public Property SeikyuuJouhouShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableSeikyuuJouhouShutokuJouhou.SeikyuuJouhouShutokuNichijiColumn), String.Empty, CType(Me(Me.tableSeikyuuJouhouShutokuJouhou.SeikyuuJouhouShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableSeikyuuJouhouShutokuJouhou.SeikyuuJouhouShutokuNichijiColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class SeikyuuJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnToutatsuBangou As Global.System.Data.DataColumn
        Private columnKihonStatusMei As Global.System.Data.DataColumn
        Private columnSubStatusMei As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "SeikyuuJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ToutatsuBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToutatsuBangou
            End Get
        End Property
        Public ReadOnly Property KihonStatusMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKihonStatusMei
            End Get
        End Property
        Public ReadOnly Property SubStatusMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubStatusMei
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As SeikyuuJouhouRow
            Get
                Return CType(Me.Rows(index),SeikyuuJouhouRow)
            End Get
        End Property
        Public Overloads Sub AddSeikyuuJouhouRow(ByVal row As SeikyuuJouhouRow)
            Me.Rows.Add(row)
        End Sub
        Public Overloads Function AddSeikyuuJouhouRow(ByVal ToutatsuBangou As String, ByVal KihonStatusCode As String, ByVal KihonStatusMei As String, ByVal SubStatusCode As String, ByVal SubStatusMei As String) As SeikyuuJouhouRow
            Dim rowSeikyuuJouhouRow As SeikyuuJouhouRow = CType(Me.NewRow,SeikyuuJouhouRow)
            Dim columnValuesArray() As Object = New Object() {ToutatsuBangou, KihonStatusCode, KihonStatusMei, SubStatusCode, SubStatusMei}
            rowSeikyuuJouhouRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSeikyuuJouhouRow)
            Return rowSeikyuuJouhouRow
        End Function
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SeikyuuJouhouDataTable = CType(MyBase.Clone,SeikyuuJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SeikyuuJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnToutatsuBangou = MyBase.Columns("ToutatsuBangou")
            Me.columnKihonStatusMei = MyBase.Columns("KihonStatusMei")
            Me.columnSubStatusMei = MyBase.Columns("SubStatusMei")
        End Sub
        Private Sub InitClass()
            Me.columnToutatsuBangou = New Global.System.Data.DataColumn("ToutatsuBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToutatsuBangou)
            MyBase.Columns.Add("KihonStatusCode", GetType(String))
            Me.columnKihonStatusMei = New Global.System.Data.DataColumn("KihonStatusMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKihonStatusMei)
            MyBase.Columns.Add("SubStatusCode", GetType(String))
            Me.columnSubStatusMei = New Global.System.Data.DataColumn("SubStatusMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubStatusMei)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SeikyuuJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SeikyuuJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SeikyuuJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableSeikyuuJouhou As SeikyuuJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSeikyuuJouhou = CType(Me.Table,SeikyuuJouhouDataTable)
        End Sub
        Public Property ToutatsuBangou() As String
            Get
                Return If(Me.IsNull(Me.tableSeikyuuJouhou.ToutatsuBangouColumn), String.Empty, CType(Me(Me.tableSeikyuuJouhou.ToutatsuBangouColumn),String))
            End Get
            Set
                Me(Me.tableSeikyuuJouhou.ToutatsuBangouColumn) = value
            End Set
        End Property
        Public Property KihonStatusMei() As String
            Get
                Return If(Me.IsNull(Me.tableSeikyuuJouhou.KihonStatusMeiColumn), String.Empty, CType(Me(Me.tableSeikyuuJouhou.KihonStatusMeiColumn),String))
            End Get
            Set
                Me(Me.tableSeikyuuJouhou.KihonStatusMeiColumn) = value
            End Set
        End Property
        Public Property SubStatusMei() As String
            Get
                Return If(Me.IsNull(Me.tableSeikyuuJouhou.SubStatusMeiColumn), String.Empty, CType(Me(Me.tableSeikyuuJouhou.SubStatusMeiColumn),String))
            End Get
            Set
                Me(Me.tableSeikyuuJouhou.SubStatusMeiColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TsuuchiBunshoJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnTsuuchiBunshoBangou As Global.System.Data.DataColumn
        Private columnShoruiMei As Global.System.Data.DataColumn
        Private columnDataTypeMei As Global.System.Data.DataColumn
        Private columnShokuinHakkouNichiji As Global.System.Data.DataColumn
        Private columnJuryouKakuninJoutaiCode As Global.System.Data.DataColumn
        Private columnJuryouKakuninJoutaiMei As Global.System.Data.DataColumn
        Private columnJuryouKakuninNichiji As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "TsuuchiBunshoJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property TsuuchiBunshoBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTsuuchiBunshoBangou
            End Get
        End Property
        Public ReadOnly Property ShoruiMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShoruiMei
            End Get
        End Property
        Public ReadOnly Property DataTypeMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataTypeMei
            End Get
        End Property
        Public ReadOnly Property ShokuinHakkouNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShokuinHakkouNichiji
            End Get
        End Property
        Public ReadOnly Property JuryouKakuninJoutaiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninJoutaiCode
            End Get
        End Property
        Public ReadOnly Property JuryouKakuninJoutaiMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninJoutaiMei
            End Get
        End Property
        Public ReadOnly Property JuryouKakuninNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninNichiji
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As TsuuchiBunshoJouhouRow
            Get
                Return CType(Me.Rows(index),TsuuchiBunshoJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TsuuchiBunshoJouhouDataTable = CType(MyBase.Clone,TsuuchiBunshoJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TsuuchiBunshoJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnTsuuchiBunshoBangou = MyBase.Columns("TsuuchiBunshoBangou")
            Me.columnShoruiMei = MyBase.Columns("ShoruiMei")
            Me.columnDataTypeMei = MyBase.Columns("DataTypeMei")
            Me.columnShokuinHakkouNichiji = MyBase.Columns("ShokuinHakkouNichiji")
            Me.columnJuryouKakuninJoutaiCode = MyBase.Columns("JuryouKakuninJoutaiCode")
            Me.columnJuryouKakuninJoutaiMei = MyBase.Columns("JuryouKakuninJoutaiMei")
            Me.columnJuryouKakuninNichiji = MyBase.Columns("JuryouKakuninNichiji")
        End Sub
        Private Sub InitClass()
            Me.columnTsuuchiBunshoBangou = New Global.System.Data.DataColumn("TsuuchiBunshoBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTsuuchiBunshoBangou)
            Me.columnShoruiMei = New Global.System.Data.DataColumn("ShoruiMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShoruiMei)
            Me.columnDataTypeMei = New Global.System.Data.DataColumn("DataTypeMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataTypeMei)
            Me.columnShokuinHakkouNichiji = New Global.System.Data.DataColumn("ShokuinHakkouNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShokuinHakkouNichiji)
            Me.columnJuryouKakuninJoutaiCode = New Global.System.Data.DataColumn("JuryouKakuninJoutaiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninJoutaiCode)
            Me.columnJuryouKakuninJoutaiMei = New Global.System.Data.DataColumn("JuryouKakuninJoutaiMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninJoutaiMei)
            Me.columnJuryouKakuninNichiji = New Global.System.Data.DataColumn("JuryouKakuninNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninNichiji)
        End Sub
        Public Function NewTsuuchiBunshoJouhouRow() As TsuuchiBunshoJouhouRow
            Return CType(Me.NewRow,TsuuchiBunshoJouhouRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TsuuchiBunshoJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TsuuchiBunshoJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TsuuchiBunshoJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableTsuuchiBunshoJouhou As TsuuchiBunshoJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTsuuchiBunshoJouhou = CType(Me.Table,TsuuchiBunshoJouhouDataTable)
        End Sub
        Public Property TsuuchiBunshoBangou() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn) = value
            End Set
        End Property
        Public Property ShoruiMei() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn) = value
            End Set
        End Property
        Public Property DataTypeMei() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn) = value
            End Set
        End Property
        Public Property ShokuinHakkouNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninJoutaiCode() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiCodeColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiCodeColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiCodeColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninJoutaiMei() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiMeiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiMeiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninJoutaiMeiColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn) = value
            End Set
        End Property
    End Class
End Class
