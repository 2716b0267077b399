'''<summary>
'''サーバーから返却された請求取下げの結果です。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstSeikyuuTorisageOfServer
    Inherits Global.System.Data.DataSet
    Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
    Private tableSeikyuuJouhouShutokuJouhou As SeikyuuJouhouShutokuJouhouDataTable
    Private tableSeikyuuJouhou As SeikyuuJouhouDataTable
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
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstSeikyuuTorisageOfServer = CType(MyBase.Clone,dstSeikyuuTorisageOfServer)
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
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstSeikyuuTorisageOfServer"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableShoriKekkaJouhou = New ShoriKekkaJouhouDataTable()
        MyBase.Tables.Add(Me.tableShoriKekkaJouhou)
        Me.tableSeikyuuJouhouShutokuJouhou = New SeikyuuJouhouShutokuJouhouDataTable()
        MyBase.Tables.Add(Me.tableSeikyuuJouhouShutokuJouhou)
        Me.tableSeikyuuJouhou = New SeikyuuJouhouDataTable()
        MyBase.Tables.Add(Me.tableSeikyuuJouhou)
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
End Class
