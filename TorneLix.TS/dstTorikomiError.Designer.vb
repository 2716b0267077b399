'''<summary>
'''取込エラー一覧帳票のデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstTorikomiError
    Inherits Global.System.Data.DataSet
    Private tableTorikomiError As TorikomiErrorDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property TorikomiError() As TorikomiErrorDataTable
        Get
            Return Me.tableTorikomiError
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstTorikomiError = CType(MyBase.Clone,dstTorikomiError)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableTorikomiError = CType(MyBase.Tables("TorikomiError"),TorikomiErrorDataTable)
        If (Not (Me.tableTorikomiError) Is Nothing) Then
            Me.tableTorikomiError.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstTorikomiError"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableTorikomiError = New TorikomiErrorDataTable()
        MyBase.Tables.Add(Me.tableTorikomiError)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TorikomiErrorDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Public Sub New()
            MyBase.New
            Me.TableName = "TorikomiError"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As TorikomiErrorRow
            Get
                Return CType(Me.Rows(index),TorikomiErrorRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TorikomiErrorDataTable = CType(MyBase.Clone,TorikomiErrorDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TorikomiErrorDataTable()
        End Function
        Friend Sub InitVars()
        End Sub
        Private Sub InitClass()
            MyBase.Columns.Add("SeikyuShoruiMei", GetType(String))
            MyBase.Columns.Add("ShichosonBango", GetType(String))
            MyBase.Columns.Add("JukyushashoBango", GetType(String))
            MyBase.Columns.Add("Jukyushashimei", GetType(String))
            MyBase.Columns.Add("ServiceTeikyoNengetsu", GetType(String))
            MyBase.Columns.Add("ServiceTeikyoNengetsuWareki", GetType(String))
            MyBase.Columns.Add("ServiceShurui", GetType(String))
            MyBase.Columns.Add("ServiceMeisho", GetType(String))
            MyBase.Columns.Add("ErrorCode", GetType(String))
            MyBase.Columns.Add("ErrorNaiyo", GetType(String))
            MyBase.Columns.Add("ErrorJouhoIchiran", GetType(String))
            MyBase.Columns.Add("ErrorJouhoShosai", GetType(String))
            MyBase.Columns.Add("TaishoHoho", GetType(String))
            MyBase.Columns.Add("KokanJohoShikibetsuBango", GetType(String))
            MyBase.Columns.Add("RecordShubetsuCode", GetType(String))
            MyBase.Columns.Add("SoshinKahi", GetType(String))
            MyBase.Columns.Add("Shubetsu", GetType(String))
            MyBase.Columns.Add("YoshikiShubetsuBango", GetType(String))
            MyBase.Columns.Add("ShubetsuSortKey", GetType(String))
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TorikomiErrorRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TorikomiErrorRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TorikomiErrorRow
        Inherits Global.System.Data.DataRow
        Private tableTorikomiError As TorikomiErrorDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTorikomiError = CType(Me.Table,TorikomiErrorDataTable)
        End Sub
    End Class
End Class
