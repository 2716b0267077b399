'''<summary>
'''サーバーから返却された新着情報取得の結果です。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstShinchakuJouhouShutokuOfServer
    Inherits Global.System.Data.DataSet
    Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
    Private tableShinchakuJouhouShutokuJouhou As ShinchakuJouhouShutokuJouhouDataTable
    Private tableOshiraseKoushinJouhou As OshiraseKoushinJouhouDataTable
    Private tableSaishinVersionJouhou As SaishinVersionJouhouDataTable
    Private tableTaniSuuhyouKoushinJouhou As TaniSuuhyouKoushinJouhouDataTable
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
    Public ReadOnly Property ShinchakuJouhouShutokuJouhou() As ShinchakuJouhouShutokuJouhouDataTable
        Get
            Return Me.tableShinchakuJouhouShutokuJouhou
        End Get
    End Property
    Public ReadOnly Property OshiraseKoushinJouhou() As OshiraseKoushinJouhouDataTable
        Get
            Return Me.tableOshiraseKoushinJouhou
        End Get
    End Property
    Public ReadOnly Property SaishinVersionJouhou() As SaishinVersionJouhouDataTable
        Get
            Return Me.tableSaishinVersionJouhou
        End Get
    End Property
    Public ReadOnly Property TaniSuuhyouKoushinJouhou() As TaniSuuhyouKoushinJouhouDataTable
        Get
            Return Me.tableTaniSuuhyouKoushinJouhou
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstShinchakuJouhouShutokuOfServer = CType(MyBase.Clone,dstShinchakuJouhouShutokuOfServer)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableShoriKekkaJouhou = CType(MyBase.Tables("ShoriKekkaJouhou"),ShoriKekkaJouhouDataTable)
        If (Not (Me.tableShoriKekkaJouhou) Is Nothing) Then
            Me.tableShoriKekkaJouhou.InitVars
        End If
        Me.tableShinchakuJouhouShutokuJouhou = CType(MyBase.Tables("ShinchakuJouhouShutokuJouhou"),ShinchakuJouhouShutokuJouhouDataTable)
        If (Not (Me.tableShinchakuJouhouShutokuJouhou) Is Nothing) Then
            Me.tableShinchakuJouhouShutokuJouhou.InitVars
        End If
        Me.tableOshiraseKoushinJouhou = CType(MyBase.Tables("OshiraseKoushinJouhou"),OshiraseKoushinJouhouDataTable)
        If (Not (Me.tableOshiraseKoushinJouhou) Is Nothing) Then
            Me.tableOshiraseKoushinJouhou.InitVars
        End If
        Me.tableSaishinVersionJouhou = CType(MyBase.Tables("SaishinVersionJouhou"),SaishinVersionJouhouDataTable)
        If (Not (Me.tableSaishinVersionJouhou) Is Nothing) Then
            Me.tableSaishinVersionJouhou.InitVars
        End If
        Me.tableTaniSuuhyouKoushinJouhou = CType(MyBase.Tables("TaniSuuhyouKoushinJouhou"),TaniSuuhyouKoushinJouhouDataTable)
        If (Not (Me.tableTaniSuuhyouKoushinJouhou) Is Nothing) Then
            Me.tableTaniSuuhyouKoushinJouhou.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstShinchakuJouhouShutokuOfServer"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableShoriKekkaJouhou = New ShoriKekkaJouhouDataTable()
        MyBase.Tables.Add(Me.tableShoriKekkaJouhou)
        Me.tableShinchakuJouhouShutokuJouhou = New ShinchakuJouhouShutokuJouhouDataTable()
        MyBase.Tables.Add(Me.tableShinchakuJouhouShutokuJouhou)
        Me.tableOshiraseKoushinJouhou = New OshiraseKoushinJouhouDataTable()
        MyBase.Tables.Add(Me.tableOshiraseKoushinJouhou)
        Me.tableSaishinVersionJouhou = New SaishinVersionJouhouDataTable()
        MyBase.Tables.Add(Me.tableSaishinVersionJouhou)
        Me.tableTaniSuuhyouKoushinJouhou = New TaniSuuhyouKoushinJouhouDataTable()
        MyBase.Tables.Add(Me.tableTaniSuuhyouKoushinJouhou)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ShoriKekkaJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnKekkaCode As Global.System.Data.DataColumn
        Private columnMessageId As Global.System.Data.DataColumn
        Private columnMessageNaiyou As Global.System.Data.DataColumn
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
        Public ReadOnly Property MessageIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMessageId
            End Get
        End Property
        Public ReadOnly Property MessageNaiyouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMessageNaiyou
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
            Me.columnMessageId = MyBase.Columns("MessageId")
            Me.columnMessageNaiyou = MyBase.Columns("MessageNaiyou")
        End Sub
        Private Sub InitClass()
            Me.columnKekkaCode = New Global.System.Data.DataColumn("KekkaCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKekkaCode)
            Me.columnMessageId = New Global.System.Data.DataColumn("MessageId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMessageId)
            Me.columnMessageNaiyou = New Global.System.Data.DataColumn("MessageNaiyou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMessageNaiyou)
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
        Public Property MessageId() As String
            Get
                Return If(Me.IsNull(Me.tableShoriKekkaJouhou.MessageIdColumn), String.Empty, CType(Me(Me.tableShoriKekkaJouhou.MessageIdColumn),String))
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.MessageIdColumn) = value
            End Set
        End Property
        Public Property MessageNaiyou() As String
            Get
                Return If(Me.IsNull(Me.tableShoriKekkaJouhou.MessageNaiyouColumn), String.Empty, CType(Me(Me.tableShoriKekkaJouhou.MessageNaiyouColumn),String))
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.MessageNaiyouColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ShinchakuJouhouShutokuJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnShinchakuJouhouShutokuNichiji As Global.System.Data.DataColumn
        Private columnSeikyuuKikannaiTsuushinKankaku As Global.System.Data.DataColumn
        Private columnSeikyuuKikangaiTsuushinKankaku As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "ShinchakuJouhouShutokuJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ShinchakuJouhouShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuJouhouShutokuNichiji
            End Get
        End Property
        Public ReadOnly Property SeikyuuKikannaiTsuushinKankakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuuKikannaiTsuushinKankaku
            End Get
        End Property
        Public ReadOnly Property SeikyuuKikangaiTsuushinKankakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuuKikangaiTsuushinKankaku
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As ShinchakuJouhouShutokuJouhouRow
            Get
                Return CType(Me.Rows(index),ShinchakuJouhouShutokuJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ShinchakuJouhouShutokuJouhouDataTable = CType(MyBase.Clone,ShinchakuJouhouShutokuJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ShinchakuJouhouShutokuJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnShinchakuJouhouShutokuNichiji = MyBase.Columns("ShinchakuJouhouShutokuNichiji")
            Me.columnSeikyuuKikannaiTsuushinKankaku = MyBase.Columns("SeikyuuKikannaiTsuushinKankaku")
            Me.columnSeikyuuKikangaiTsuushinKankaku = MyBase.Columns("SeikyuuKikangaiTsuushinKankaku")
        End Sub
        Private Sub InitClass()
            Me.columnShinchakuJouhouShutokuNichiji = New Global.System.Data.DataColumn("ShinchakuJouhouShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuJouhouShutokuNichiji)
            Me.columnSeikyuuKikannaiTsuushinKankaku = New Global.System.Data.DataColumn("SeikyuuKikannaiTsuushinKankaku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuuKikannaiTsuushinKankaku)
            Me.columnSeikyuuKikangaiTsuushinKankaku = New Global.System.Data.DataColumn("SeikyuuKikangaiTsuushinKankaku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuuKikangaiTsuushinKankaku)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ShinchakuJouhouShutokuJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ShinchakuJouhouShutokuJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ShinchakuJouhouShutokuJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableShinchakuJouhouShutokuJouhou As ShinchakuJouhouShutokuJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableShinchakuJouhouShutokuJouhou = CType(Me.Table,ShinchakuJouhouShutokuJouhouDataTable)
        End Sub
        Public Property ShinchakuJouhouShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableShinchakuJouhouShutokuJouhou.ShinchakuJouhouShutokuNichijiColumn), String.Empty, CType(Me(Me.tableShinchakuJouhouShutokuJouhou.ShinchakuJouhouShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableShinchakuJouhouShutokuJouhou.ShinchakuJouhouShutokuNichijiColumn) = value
            End Set
        End Property
        Public Property SeikyuuKikannaiTsuushinKankaku() As String
            Get
                Return If(Me.IsNull(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikannaiTsuushinKankakuColumn), String.Empty, CType(Me(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikannaiTsuushinKankakuColumn),String))
            End Get
            Set
                Me(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikannaiTsuushinKankakuColumn) = value
            End Set
        End Property
        Public Property SeikyuuKikangaiTsuushinKankaku() As String
            Get
                Return If(Me.IsNull(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikangaiTsuushinKankakuColumn), String.Empty, CType(Me(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikangaiTsuushinKankakuColumn),String))
            End Get
            Set
                Me(Me.tableShinchakuJouhouShutokuJouhou.SeikyuuKikangaiTsuushinKankakuColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class OshiraseKoushinJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserId As Global.System.Data.DataColumn
        Private columnUserIdSakujoFlag As Global.System.Data.DataColumn
        Private columnShinchakuOshiraseMessage As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "OshiraseKoushinJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        Public ReadOnly Property UserIdSakujoFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserIdSakujoFlag
            End Get
        End Property
        Public ReadOnly Property ShinchakuOshiraseMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuOshiraseMessage
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As OshiraseKoushinJouhouRow
            Get
                Return CType(Me.Rows(index),OshiraseKoushinJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OshiraseKoushinJouhouDataTable = CType(MyBase.Clone,OshiraseKoushinJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OshiraseKoushinJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnUserIdSakujoFlag = MyBase.Columns("UserIdSakujoFlag")
            Me.columnShinchakuOshiraseMessage = MyBase.Columns("ShinchakuOshiraseMessage")
        End Sub
        Private Sub InitClass()
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnUserIdSakujoFlag = New Global.System.Data.DataColumn("UserIdSakujoFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserIdSakujoFlag)
            Me.columnShinchakuOshiraseMessage = New Global.System.Data.DataColumn("ShinchakuOshiraseMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuOshiraseMessage)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OshiraseKoushinJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OshiraseKoushinJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OshiraseKoushinJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableOshiraseKoushinJouhou As OshiraseKoushinJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOshiraseKoushinJouhou = CType(Me.Table,OshiraseKoushinJouhouDataTable)
        End Sub
        Public Property UserId() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseKoushinJouhou.UserIdColumn), String.Empty, CType(Me(Me.tableOshiraseKoushinJouhou.UserIdColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseKoushinJouhou.UserIdColumn) = value
            End Set
        End Property
        Public Property UserIdSakujoFlag() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseKoushinJouhou.UserIdSakujoFlagColumn), String.Empty, CType(Me(Me.tableOshiraseKoushinJouhou.UserIdSakujoFlagColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseKoushinJouhou.UserIdSakujoFlagColumn) = value
            End Set
        End Property
        Public Property ShinchakuOshiraseMessage() As String
            Get
                Return If(Me.IsNull(Me.tableOshiraseKoushinJouhou.ShinchakuOshiraseMessageColumn), String.Empty, CType(Me(Me.tableOshiraseKoushinJouhou.ShinchakuOshiraseMessageColumn),String))
            End Get
            Set
                Me(Me.tableOshiraseKoushinJouhou.ShinchakuOshiraseMessageColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class SaishinVersionJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnSaishinVersionMessage As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "SaishinVersionJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property SaishinVersionMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishinVersionMessage
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As SaishinVersionJouhouRow
            Get
                Return CType(Me.Rows(index),SaishinVersionJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SaishinVersionJouhouDataTable = CType(MyBase.Clone,SaishinVersionJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SaishinVersionJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnSaishinVersionMessage = MyBase.Columns("SaishinVersionMessage")
        End Sub
        Private Sub InitClass()
            Me.columnSaishinVersionMessage = New Global.System.Data.DataColumn("SaishinVersionMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishinVersionMessage)
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SaishinVersionJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SaishinVersionJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SaishinVersionJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableSaishinVersionJouhou As SaishinVersionJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSaishinVersionJouhou = CType(Me.Table,SaishinVersionJouhouDataTable)
        End Sub
        Public Property SaishinVersionMessage() As String
            Get
                Return If(Me.IsNull(Me.tableSaishinVersionJouhou.SaishinVersionMessageColumn), String.Empty, CType(Me(Me.tableSaishinVersionJouhou.SaishinVersionMessageColumn),String))
            End Get
            Set
                Me(Me.tableSaishinVersionJouhou.SaishinVersionMessageColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TaniSuuhyouKoushinJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Public Sub New()
            MyBase.New
            Me.TableName = "TaniSuuhyouKoushinJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As TaniSuuhyouKoushinJouhouRow
            Get
                Return CType(Me.Rows(index),TaniSuuhyouKoushinJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TaniSuuhyouKoushinJouhouDataTable = CType(MyBase.Clone,TaniSuuhyouKoushinJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TaniSuuhyouKoushinJouhouDataTable()
        End Function
        Friend Sub InitVars()
        End Sub
        Private Sub InitClass()
            MyBase.Columns.Add("ShichousonBangou", GetType(String))
            MyBase.Columns.Add("ShichousonMei", GetType(String))
            MyBase.Columns.Add("KenCode", GetType(String))
            MyBase.Columns.Add("Version", GetType(String))
            MyBase.Columns.Add("FileSize", GetType(String))
            MyBase.Columns.Add("MasterKoushinNengappi", GetType(String))
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TaniSuuhyouKoushinJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TaniSuuhyouKoushinJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TaniSuuhyouKoushinJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableTaniSuuhyouKoushinJouhou As TaniSuuhyouKoushinJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTaniSuuhyouKoushinJouhou = CType(Me.Table,TaniSuuhyouKoushinJouhouDataTable)
        End Sub
    End Class
End Class
