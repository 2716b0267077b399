Option Strict Off
Option Explicit On

'''<summary>
'''型付きデータセット dstSettingFile
'''</summary>
<Global.System.Serializable(),
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.Xml.Serialization.XmlRootAttribute("dstSettingFile")>
Partial Public Class dstSettingFile
    Inherits Global.System.Data.DataSet

    Private tableFileList As FileListDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property FileList() As FileListDataTable
        Get
            Return Me.tableFileList
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstSettingFile = CType(MyBase.Clone, dstSettingFile)
        cln.InitVars
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tableFileList = CType(MyBase.Tables("FileList"), FileListDataTable)
        If Me.tableFileList IsNot Nothing Then Me.tableFileList.InitVars
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dstSettingFile"
        Me.Prefix = ""
        Me.Namespace = ""
        Me.EnforceConstraints = True
        Me.tableFileList = New FileListDataTable()
        MyBase.Tables.Add(Me.tableFileList)
    End Sub

    <Global.System.Serializable()>
    Partial Public Class FileListDataTable
        Inherits Global.System.Data.TypedTableBase(Of FileListRow)
        Private columnFileName As Global.System.Data.DataColumn
        Private columnIsBaseFile As Global.System.Data.DataColumn
        Private columnTeikyouDateFrom As Global.System.Data.DataColumn
        Private columnTeikyouDateTo As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "FileList"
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

        Public ReadOnly Property FileNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFileName
            End Get
        End Property

        Public ReadOnly Property IsBaseFileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsBaseFile
            End Get
        End Property

        Public ReadOnly Property TeikyouDateFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeikyouDateFrom
            End Get
        End Property

        Public ReadOnly Property TeikyouDateToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeikyouDateTo
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As FileListRow
            Get
                Return CType(Me.Rows(index), FileListRow)
            End Get
        End Property

        Public Event FileListRowChanging As FileListRowChangeEventHandler

        Public Event FileListRowChanged As FileListRowChangeEventHandler

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FileListDataTable = CType(MyBase.Clone, FileListDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FileListDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnFileName = MyBase.Columns("FileName")
            Me.columnIsBaseFile = MyBase.Columns("IsBaseFile")
            Me.columnTeikyouDateFrom = MyBase.Columns("TeikyouDateFrom")
            Me.columnTeikyouDateTo = MyBase.Columns("TeikyouDateTo")
        End Sub

        Private Sub InitClass()
            Me.columnFileName = New Global.System.Data.DataColumn("FileName", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnFileName)
            Me.columnIsBaseFile = New Global.System.Data.DataColumn("IsBaseFile", GetType(Boolean), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnIsBaseFile)
            Me.columnTeikyouDateFrom = New Global.System.Data.DataColumn("TeikyouDateFrom", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnTeikyouDateFrom)
            Me.columnTeikyouDateTo = New Global.System.Data.DataColumn("TeikyouDateTo", GetType(String), Nothing, Global.System.Data.MappingType.Attribute)
            MyBase.Columns.Add(Me.columnTeikyouDateTo)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FileListRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FileListRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent FileListRowChanged(Me, New FileListRowChangeEvent(CType(e.Row, FileListRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent FileListRowChanging(Me, New FileListRowChangeEvent(CType(e.Row, FileListRow), e.Action))
        End Sub
    End Class

    Partial Public Class FileListRow
        Inherits Global.System.Data.DataRow

        Private tableFileList As FileListDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFileList = CType(Me.Table, FileListDataTable)
        End Sub

        Public Property FileName() As String
            Get
                If Me.IsFileNameNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableFileList.FileNameColumn), String)
            End Get
            Set
                Me(Me.tableFileList.FileNameColumn) = value
            End Set
        End Property

        Public Function IsFileNameNull() As Boolean
            Return Me.IsNull(Me.tableFileList.FileNameColumn)
        End Function

        Public Property IsBaseFile() As Boolean
            Get
                If Me.IsIsBaseFileNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableFileList.IsBaseFileColumn), Boolean)
            End Get
            Set
                Me(Me.tableFileList.IsBaseFileColumn) = value
            End Set
        End Property

        Public Function IsIsBaseFileNull() As Boolean
            Return Me.IsNull(Me.tableFileList.IsBaseFileColumn)
        End Function

        Public Property TeikyouDateFrom() As String
            Get
                If Me.IsTeikyouDateFromNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableFileList.TeikyouDateFromColumn), String)
            End Get
            Set
                Me(Me.tableFileList.TeikyouDateFromColumn) = value
            End Set
        End Property

        Public Function IsTeikyouDateFromNull() As Boolean
            Return Me.IsNull(Me.tableFileList.TeikyouDateFromColumn)
        End Function

        Public Property TeikyouDateTo() As String
            Get
                If Me.IsTeikyouDateToNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableFileList.TeikyouDateToColumn), String)
            End Get
            Set
                Me(Me.tableFileList.TeikyouDateToColumn) = value
            End Set
        End Property

        Public Function IsTeikyouDateToNull() As Boolean
            Return Me.IsNull(Me.tableFileList.TeikyouDateToColumn)
        End Function
    End Class

    Public Class FileListRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As FileListRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As FileListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As FileListRow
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

    Public Delegate Sub FileListRowChangeEventHandler(ByVal sender As Object, ByVal e As FileListRowChangeEvent)
End Class
