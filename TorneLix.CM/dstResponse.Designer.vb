Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dstResponse"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class dstResponse
    Inherits Global.System.Data.DataSet
    
    Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
    
    Private tableDownloadFileJouhou As DownloadFileJouhouDataTable
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ShoriKekkaJouhou() As ShoriKekkaJouhouDataTable
        Get
            Return Me.tableShoriKekkaJouhou
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DownloadFileJouhou() As DownloadFileJouhouDataTable
        Get
            Return Me.tableDownloadFileJouhou
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstResponse = CType(MyBase.Clone,dstResponse)
        cln.InitVars
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableShoriKekkaJouhou = CType(MyBase.Tables("ShoriKekkaJouhou"),ShoriKekkaJouhouDataTable)
        If (initTable = true) Then
            If (Not (Me.tableShoriKekkaJouhou) Is Nothing) Then
                Me.tableShoriKekkaJouhou.InitVars
            End If
        End If
        Me.tableDownloadFileJouhou = CType(MyBase.Tables("DownloadFileJouhou"),DownloadFileJouhouDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDownloadFileJouhou) Is Nothing) Then
                Me.tableDownloadFileJouhou.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dstResponse"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableShoriKekkaJouhou = New ShoriKekkaJouhouDataTable()
        MyBase.Tables.Add(Me.tableShoriKekkaJouhou)
        Me.tableDownloadFileJouhou = New DownloadFileJouhouDataTable()
        MyBase.Tables.Add(Me.tableDownloadFileJouhou)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ShoriKekkaJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnKekkaCode As Global.System.Data.DataColumn
        
        Private columnMessageId As Global.System.Data.DataColumn
        
        Private columnMessageNaiyou As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ShoriKekkaJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property KekkaCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKekkaCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MessageIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMessageId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MessageNaiyouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMessageNaiyou
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ShoriKekkaJouhouRow
            Get
                Return CType(Me.Rows(index),ShoriKekkaJouhouRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ShoriKekkaJouhouDataTable = CType(MyBase.Clone,ShoriKekkaJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ShoriKekkaJouhouDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnKekkaCode = MyBase.Columns("KekkaCode")
            Me.columnMessageId = MyBase.Columns("MessageId")
            Me.columnMessageNaiyou = MyBase.Columns("MessageNaiyou")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnKekkaCode = New Global.System.Data.DataColumn("KekkaCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKekkaCode)
            Me.columnMessageId = New Global.System.Data.DataColumn("MessageId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMessageId)
            Me.columnMessageNaiyou = New Global.System.Data.DataColumn("MessageNaiyou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMessageNaiyou)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ShoriKekkaJouhouRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ShoriKekkaJouhouRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ShoriKekkaJouhouRow
        Inherits Global.System.Data.DataRow
        
        Private tableShoriKekkaJouhou As ShoriKekkaJouhouDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableShoriKekkaJouhou = CType(Me.Table,ShoriKekkaJouhouDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property KekkaCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableShoriKekkaJouhou.KekkaCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'ShoriKekkaJouhou' にある列 'KekkaCode' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.KekkaCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MessageId() As String
            Get
                Try 
                    Return CType(Me(Me.tableShoriKekkaJouhou.MessageIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'ShoriKekkaJouhou' にある列 'MessageId' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.MessageIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MessageNaiyou() As String
            Get
                Try 
                    Return CType(Me(Me.tableShoriKekkaJouhou.MessageNaiyouColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'ShoriKekkaJouhou' にある列 'MessageNaiyou' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableShoriKekkaJouhou.MessageNaiyouColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class DownloadFileJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnDownloadURL As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DownloadFileJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DownloadURLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDownloadURL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As DownloadFileJouhouRow
            Get
                Return CType(Me.Rows(index),DownloadFileJouhouRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DownloadFileJouhouDataTable = CType(MyBase.Clone,DownloadFileJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DownloadFileJouhouDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnDownloadURL = MyBase.Columns("DownloadURL")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnDownloadURL = New Global.System.Data.DataColumn("DownloadURL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownloadURL)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DownloadFileJouhouRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DownloadFileJouhouRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class DownloadFileJouhouRow
        Inherits Global.System.Data.DataRow
        
        Private tableDownloadFileJouhou As DownloadFileJouhouDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDownloadFileJouhou = CType(Me.Table,DownloadFileJouhouDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DownloadURL() As String
            Get
                Try 
                    Return CType(Me(Me.tableDownloadFileJouhou.DownloadURLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("テーブル 'DownloadFileJouhou' にある列 'DownloadURL' の値は DBNull です。", e)
                End Try
            End Get
            Set
                Me(Me.tableDownloadFileJouhou.DownloadURLColumn) = value
            End Set
        End Property
    End Class
End Class
