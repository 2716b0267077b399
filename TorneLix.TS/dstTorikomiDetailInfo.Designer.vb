'''<summary>
'''取込明細情報帳票のデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstTorikomiDetailInfo
    Inherits Global.System.Data.DataSet
    Private tableTorikomiDetailInfo As TorikomiDetailInfoDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property TorikomiDetailInfo() As TorikomiDetailInfoDataTable
        Get
            Return Me.tableTorikomiDetailInfo
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstTorikomiDetailInfo = CType(MyBase.Clone,dstTorikomiDetailInfo)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableTorikomiDetailInfo = CType(MyBase.Tables("TorikomiDetailInfo"),TorikomiDetailInfoDataTable)
        If (Not (Me.tableTorikomiDetailInfo) Is Nothing) Then
            Me.tableTorikomiDetailInfo.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstTorikomiDetailInfo"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableTorikomiDetailInfo = New TorikomiDetailInfoDataTable()
        MyBase.Tables.Add(Me.tableTorikomiDetailInfo)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TorikomiDetailInfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnShikibetsuBango As Global.System.Data.DataColumn
        Private columnSeikyuInfoName As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsuWareki As Global.System.Data.DataColumn
        Private columnCityNo As Global.System.Data.DataColumn
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        Private columnYoshikiSyubetsuBango As Global.System.Data.DataColumn
        Private columnHosoku1 As Global.System.Data.DataColumn
        Private columnHosoku2_1 As Global.System.Data.DataColumn
        Private columnHosoku2_2 As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "TorikomiDetailInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ShikibetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShikibetsuBango
            End Get
        End Property
        Public ReadOnly Property SeikyuInfoNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuInfoName
            End Get
        End Property
        Public ReadOnly Property ServiceTeikyoNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsu
            End Get
        End Property
        Public ReadOnly Property ServiceTeikyoNengetsuWarekiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsuWareki
            End Get
        End Property
        Public ReadOnly Property CityNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCityNo
            End Get
        End Property
        Public ReadOnly Property JukyushashoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashoBango
            End Get
        End Property
        Public ReadOnly Property YoshikiSyubetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYoshikiSyubetsuBango
            End Get
        End Property
        Public ReadOnly Property Hosoku1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnHosoku1
            End Get
        End Property
        Public ReadOnly Property Hosoku2_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnHosoku2_1
            End Get
        End Property
        Public ReadOnly Property Hosoku2_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnHosoku2_2
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As TorikomiDetailInfoRow
            Get
                Return CType(Me.Rows(index),TorikomiDetailInfoRow)
            End Get
        End Property
        Public Overloads Sub AddTorikomiDetailInfoRow(ByVal row As TorikomiDetailInfoRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TorikomiDetailInfoDataTable = CType(MyBase.Clone,TorikomiDetailInfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TorikomiDetailInfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnShikibetsuBango = MyBase.Columns("ShikibetsuBango")
            Me.columnSeikyuInfoName = MyBase.Columns("SeikyuInfoName")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnServiceTeikyoNengetsuWareki = MyBase.Columns("ServiceTeikyoNengetsuWareki")
            Me.columnCityNo = MyBase.Columns("CityNo")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnYoshikiSyubetsuBango = MyBase.Columns("YoshikiSyubetsuBango")
            Me.columnHosoku1 = MyBase.Columns("Hosoku1")
            Me.columnHosoku2_1 = MyBase.Columns("Hosoku2_1")
            Me.columnHosoku2_2 = MyBase.Columns("Hosoku2_2")
        End Sub
        Private Sub InitClass()
            Me.columnShikibetsuBango = New Global.System.Data.DataColumn("ShikibetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShikibetsuBango)
            Me.columnSeikyuInfoName = New Global.System.Data.DataColumn("SeikyuInfoName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuInfoName)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnServiceTeikyoNengetsuWareki = New Global.System.Data.DataColumn("ServiceTeikyoNengetsuWareki", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsuWareki)
            Me.columnCityNo = New Global.System.Data.DataColumn("CityNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCityNo)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnYoshikiSyubetsuBango = New Global.System.Data.DataColumn("YoshikiSyubetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYoshikiSyubetsuBango)
            Me.columnHosoku1 = New Global.System.Data.DataColumn("Hosoku1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHosoku1)
            Me.columnHosoku2_1 = New Global.System.Data.DataColumn("Hosoku2_1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHosoku2_1)
            Me.columnHosoku2_2 = New Global.System.Data.DataColumn("Hosoku2_2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHosoku2_2)
            ' 帳票の行番号と改ページフラグ（送信内容一覧の編集処理が名前で設定する）
            MyBase.Columns.Add("No", GetType(Integer))
            MyBase.Columns.Add("NewPageFlg", GetType(String))
        End Sub
        Public Function NewTorikomiDetailInfoRow() As TorikomiDetailInfoRow
            Return CType(Me.NewRow,TorikomiDetailInfoRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TorikomiDetailInfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TorikomiDetailInfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TorikomiDetailInfoRow
        Inherits Global.System.Data.DataRow
        Private tableTorikomiDetailInfo As TorikomiDetailInfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTorikomiDetailInfo = CType(Me.Table,TorikomiDetailInfoDataTable)
        End Sub
        Public Property ShikibetsuBango() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.ShikibetsuBangoColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.ShikibetsuBangoColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.ShikibetsuBangoColumn) = value
            End Set
        End Property
        Public Property SeikyuInfoName() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.SeikyuInfoNameColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.SeikyuInfoNameColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.SeikyuInfoNameColumn) = value
            End Set
        End Property
        Public Property ServiceTeikyoNengetsu() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property
        Public Property ServiceTeikyoNengetsuWareki() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuWarekiColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuWarekiColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.ServiceTeikyoNengetsuWarekiColumn) = value
            End Set
        End Property
        Public Property CityNo() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.CityNoColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.CityNoColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.CityNoColumn) = value
            End Set
        End Property
        Public Property JukyushashoBango() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.JukyushashoBangoColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.JukyushashoBangoColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.JukyushashoBangoColumn) = value
            End Set
        End Property
        Public Property YoshikiSyubetsuBango() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.YoshikiSyubetsuBangoColumn), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.YoshikiSyubetsuBangoColumn),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.YoshikiSyubetsuBangoColumn) = value
            End Set
        End Property
        Public Property Hosoku1() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.Hosoku1Column), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.Hosoku1Column),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.Hosoku1Column) = value
            End Set
        End Property
        Public Property Hosoku2_1() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.Hosoku2_1Column), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.Hosoku2_1Column),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.Hosoku2_1Column) = value
            End Set
        End Property
        Public Property Hosoku2_2() As String
            Get
                Return If(Me.IsNull(Me.tableTorikomiDetailInfo.Hosoku2_2Column), String.Empty, CType(Me(Me.tableTorikomiDetailInfo.Hosoku2_2Column),String))
            End Get
            Set
                Me(Me.tableTorikomiDetailInfo.Hosoku2_2Column) = value
            End Set
        End Property
    End Class
End Class
