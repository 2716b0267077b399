'''<summary>
'''設定情報（ネットワーク・パス）を保持する型付きデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstSetting
    Inherits Global.System.Data.DataSet
    Private tableNetworkInfo As NetworkInfoDataTable
    Private tablePathInfo As PathInfoDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property NetworkInfo() As NetworkInfoDataTable
        Get
            Return Me.tableNetworkInfo
        End Get
    End Property
    Public ReadOnly Property PathInfo() As PathInfoDataTable
        Get
            Return Me.tablePathInfo
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstSetting = CType(MyBase.Clone,dstSetting)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableNetworkInfo = CType(MyBase.Tables("NetworkInfo"),NetworkInfoDataTable)
        If (Not (Me.tableNetworkInfo) Is Nothing) Then
            Me.tableNetworkInfo.InitVars
        End If
        Me.tablePathInfo = CType(MyBase.Tables("PathInfo"),PathInfoDataTable)
        If (Not (Me.tablePathInfo) Is Nothing) Then
            Me.tablePathInfo.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstSetting"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableNetworkInfo = New NetworkInfoDataTable()
        MyBase.Tables.Add(Me.tableNetworkInfo)
        Me.tablePathInfo = New PathInfoDataTable()
        MyBase.Tables.Add(Me.tablePathInfo)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class NetworkInfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnURL As Global.System.Data.DataColumn
        Private columnSessionTime As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "NetworkInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property URLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnURL
            End Get
        End Property
        Public ReadOnly Property SessionTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSessionTime
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As NetworkInfoRow
            Get
                Return CType(Me.Rows(index),NetworkInfoRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As NetworkInfoDataTable = CType(MyBase.Clone,NetworkInfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NetworkInfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnURL = MyBase.Columns("URL")
            Me.columnSessionTime = MyBase.Columns("SessionTime")
        End Sub
        Private Sub InitClass()
            Me.columnURL = New Global.System.Data.DataColumn("URL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnURL)
            Me.columnSessionTime = New Global.System.Data.DataColumn("SessionTime", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSessionTime)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NetworkInfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NetworkInfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class NetworkInfoRow
        Inherits Global.System.Data.DataRow
        Private tableNetworkInfo As NetworkInfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNetworkInfo = CType(Me.Table,NetworkInfoDataTable)
        End Sub
        Public Property URL() As String
            Get
                Return If(Me.IsNull(Me.tableNetworkInfo.URLColumn), String.Empty, CType(Me(Me.tableNetworkInfo.URLColumn),String))
            End Get
            Set
                Me(Me.tableNetworkInfo.URLColumn) = value
            End Set
        End Property
        Public Property SessionTime() As Long
            Get
                Try 
                    Return CType(Me(Me.tableNetworkInfo.SessionTimeColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'NetworkInfo' にある列 'SessionTime' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableNetworkInfo.SessionTimeColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class PathInfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnPath1 As Global.System.Data.DataColumn
        Private columnPath2 As Global.System.Data.DataColumn
        Private columnPath3 As Global.System.Data.DataColumn
        Private columnPath4 As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "PathInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property Path1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPath1
            End Get
        End Property
        Public ReadOnly Property Path2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPath2
            End Get
        End Property
        Public ReadOnly Property Path3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPath3
            End Get
        End Property
        Public ReadOnly Property Path4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPath4
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As PathInfoRow
            Get
                Return CType(Me.Rows(index),PathInfoRow)
            End Get
        End Property
        Public Overloads Sub AddPathInfoRow(ByVal row As PathInfoRow)
            Me.Rows.Add(row)
        End Sub
        Public Overloads Function AddPathInfoRow(ByVal Path1 As String, ByVal Path2 As String, ByVal Path3 As String, ByVal Path4 As String) As PathInfoRow
            Dim rowPathInfoRow As PathInfoRow = CType(Me.NewRow,PathInfoRow)
            Dim columnValuesArray() As Object = New Object() {Path1, Path2, Path3, Path4}
            rowPathInfoRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPathInfoRow)
            Return rowPathInfoRow
        End Function
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PathInfoDataTable = CType(MyBase.Clone,PathInfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PathInfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnPath1 = MyBase.Columns("Path1")
            Me.columnPath2 = MyBase.Columns("Path2")
            Me.columnPath3 = MyBase.Columns("Path3")
            Me.columnPath4 = MyBase.Columns("Path4")
        End Sub
        Private Sub InitClass()
            Me.columnPath1 = New Global.System.Data.DataColumn("Path1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPath1)
            Me.columnPath2 = New Global.System.Data.DataColumn("Path2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPath2)
            Me.columnPath3 = New Global.System.Data.DataColumn("Path3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPath3)
            Me.columnPath4 = New Global.System.Data.DataColumn("Path4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPath4)
            Me.columnPath1.Caption = "パス1"
            Me.columnPath2.Caption = "パス2"
            Me.columnPath3.Caption = "パス3"
            Me.columnPath4.Caption = "パス4"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PathInfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PathInfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PathInfoRow
        Inherits Global.System.Data.DataRow
        Private tablePathInfo As PathInfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePathInfo = CType(Me.Table,PathInfoDataTable)
        End Sub
        Public Property Path1() As String
            Get
                Return If(Me.IsNull(Me.tablePathInfo.Path1Column), String.Empty, CType(Me(Me.tablePathInfo.Path1Column),String))
            End Get
            Set
                Me(Me.tablePathInfo.Path1Column) = value
            End Set
        End Property
        Public Property Path2() As String
            Get
                Return If(Me.IsNull(Me.tablePathInfo.Path2Column), String.Empty, CType(Me(Me.tablePathInfo.Path2Column),String))
            End Get
            Set
                Me(Me.tablePathInfo.Path2Column) = value
            End Set
        End Property
        Public Property Path3() As String
            Get
                Return If(Me.IsNull(Me.tablePathInfo.Path3Column), String.Empty, CType(Me(Me.tablePathInfo.Path3Column),String))
            End Get
            Set
                Me(Me.tablePathInfo.Path3Column) = value
            End Set
        End Property
        Public Property Path4() As String
            Get
                Return If(Me.IsNull(Me.tablePathInfo.Path4Column), String.Empty, CType(Me(Me.tablePathInfo.Path4Column),String))
            End Get
            Set
                Me(Me.tablePathInfo.Path4Column) = value
            End Set
        End Property
    End Class
End Class
