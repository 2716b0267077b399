'''<summary>
'''取込チェックで見つかったエラーを保持する型付きデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstError
    Inherits Global.System.Data.DataSet
    Private tableErrors As ErrorsDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property Errors() As ErrorsDataTable
        Get
            Return Me.tableErrors
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstError = CType(MyBase.Clone,dstError)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableErrors = CType(MyBase.Tables("Errors"),ErrorsDataTable)
        If (Not (Me.tableErrors) Is Nothing) Then
            Me.tableErrors.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstError"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableErrors = New ErrorsDataTable()
        MyBase.Tables.Add(Me.tableErrors)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class ErrorsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnSeikyuShoruiMei As Global.System.Data.DataColumn
        Private columnShichosonBango As Global.System.Data.DataColumn
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        Private columnJukyushashimei As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsuWareki As Global.System.Data.DataColumn
        Private columnServiceShurui As Global.System.Data.DataColumn
        Private columnServiceMeisho As Global.System.Data.DataColumn
        Private columnErrorCode As Global.System.Data.DataColumn
        Private columnErrorNaiyo As Global.System.Data.DataColumn
        Private columnErrorJouhoIchiran As Global.System.Data.DataColumn
        Private columnErrorJouhoShosai As Global.System.Data.DataColumn
        Private columnTaishoHoho As Global.System.Data.DataColumn
        Private columnKokanJohoShikibetsuBango As Global.System.Data.DataColumn
        Private columnRecordShubetsuCode As Global.System.Data.DataColumn
        Private columnSoshinKahi As Global.System.Data.DataColumn
        Private columnShubetsu As Global.System.Data.DataColumn
        Private columnYoshikiShubetsuBango As Global.System.Data.DataColumn
        Private columnShubetsuSortKey As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "Errors"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property SeikyuShoruiMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuShoruiMei
            End Get
        End Property
        Public ReadOnly Property ShichosonBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichosonBango
            End Get
        End Property
        Public ReadOnly Property JukyushashoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashoBango
            End Get
        End Property
        Public ReadOnly Property JukyushashimeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashimei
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
        Public ReadOnly Property ServiceShuruiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceShurui
            End Get
        End Property
        Public ReadOnly Property ServiceMeishoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceMeisho
            End Get
        End Property
        Public ReadOnly Property ErrorCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorCode
            End Get
        End Property
        Public ReadOnly Property ErrorNaiyoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorNaiyo
            End Get
        End Property
        Public ReadOnly Property ErrorJouhoIchiranColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorJouhoIchiran
            End Get
        End Property
        Public ReadOnly Property ErrorJouhoShosaiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorJouhoShosai
            End Get
        End Property
        Public ReadOnly Property TaishoHohoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaishoHoho
            End Get
        End Property
        Public ReadOnly Property KokanJohoShikibetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKokanJohoShikibetsuBango
            End Get
        End Property
        Public ReadOnly Property RecordShubetsuCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecordShubetsuCode
            End Get
        End Property
        Public ReadOnly Property SoshinKahiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoshinKahi
            End Get
        End Property
        Public ReadOnly Property ShubetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShubetsu
            End Get
        End Property
        Public ReadOnly Property YoshikiShubetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYoshikiShubetsuBango
            End Get
        End Property
        Public ReadOnly Property ShubetsuSortKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShubetsuSortKey
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As ErrorsRow
            Get
                Return CType(Me.Rows(index),ErrorsRow)
            End Get
        End Property
        Public Overloads Sub AddErrorsRow(ByVal row As ErrorsRow)
            Me.Rows.Add(row)
        End Sub
        Public Overloads Function AddErrorsRow(ByVal SeikyuShoruiMei As String, ByVal ShichosonBango As String, ByVal JukyushashoBango As String, ByVal Jukyushashimei As String, ByVal ServiceTeikyoNengetsu As String, ByVal ServiceTeikyoNengetsuWareki As String, ByVal ServiceShurui As String, ByVal ServiceMeisho As String, ByVal ErrorCode As String, ByVal ErrorNaiyo As String, ByVal ErrorJouhoIchiran As String, ByVal ErrorJouhoShosai As String, ByVal TaishoHoho As String, ByVal KokanJohoShikibetsuBango As String, ByVal RecordShubetsuCode As String, ByVal SoshinKahi As String, ByVal Shubetsu As String, ByVal YoshikiShubetsuBango As String, ByVal ShubetsuSortKey As String) As ErrorsRow
            Dim rowErrorsRow As ErrorsRow = CType(Me.NewRow,ErrorsRow)
            Dim columnValuesArray() As Object = New Object() {SeikyuShoruiMei, ShichosonBango, JukyushashoBango, Jukyushashimei, ServiceTeikyoNengetsu, ServiceTeikyoNengetsuWareki, ServiceShurui, ServiceMeisho, ErrorCode, ErrorNaiyo, ErrorJouhoIchiran, ErrorJouhoShosai, TaishoHoho, KokanJohoShikibetsuBango, RecordShubetsuCode, SoshinKahi, Shubetsu, YoshikiShubetsuBango, ShubetsuSortKey}
            rowErrorsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowErrorsRow)
            Return rowErrorsRow
        End Function
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ErrorsDataTable = CType(MyBase.Clone,ErrorsDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ErrorsDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnSeikyuShoruiMei = MyBase.Columns("SeikyuShoruiMei")
            Me.columnShichosonBango = MyBase.Columns("ShichosonBango")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnJukyushashimei = MyBase.Columns("Jukyushashimei")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnServiceTeikyoNengetsuWareki = MyBase.Columns("ServiceTeikyoNengetsuWareki")
            Me.columnServiceShurui = MyBase.Columns("ServiceShurui")
            Me.columnServiceMeisho = MyBase.Columns("ServiceMeisho")
            Me.columnErrorCode = MyBase.Columns("ErrorCode")
            Me.columnErrorNaiyo = MyBase.Columns("ErrorNaiyo")
            Me.columnErrorJouhoIchiran = MyBase.Columns("ErrorJouhoIchiran")
            Me.columnErrorJouhoShosai = MyBase.Columns("ErrorJouhoShosai")
            Me.columnTaishoHoho = MyBase.Columns("TaishoHoho")
            Me.columnKokanJohoShikibetsuBango = MyBase.Columns("KokanJohoShikibetsuBango")
            Me.columnRecordShubetsuCode = MyBase.Columns("RecordShubetsuCode")
            Me.columnSoshinKahi = MyBase.Columns("SoshinKahi")
            Me.columnShubetsu = MyBase.Columns("Shubetsu")
            Me.columnYoshikiShubetsuBango = MyBase.Columns("YoshikiShubetsuBango")
            Me.columnShubetsuSortKey = MyBase.Columns("ShubetsuSortKey")
        End Sub
        Private Sub InitClass()
            Me.columnSeikyuShoruiMei = New Global.System.Data.DataColumn("SeikyuShoruiMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuShoruiMei)
            Me.columnShichosonBango = New Global.System.Data.DataColumn("ShichosonBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichosonBango)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnJukyushashimei = New Global.System.Data.DataColumn("Jukyushashimei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashimei)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnServiceTeikyoNengetsuWareki = New Global.System.Data.DataColumn("ServiceTeikyoNengetsuWareki", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsuWareki)
            Me.columnServiceShurui = New Global.System.Data.DataColumn("ServiceShurui", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceShurui)
            Me.columnServiceMeisho = New Global.System.Data.DataColumn("ServiceMeisho", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceMeisho)
            Me.columnErrorCode = New Global.System.Data.DataColumn("ErrorCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorCode)
            Me.columnErrorNaiyo = New Global.System.Data.DataColumn("ErrorNaiyo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorNaiyo)
            Me.columnErrorJouhoIchiran = New Global.System.Data.DataColumn("ErrorJouhoIchiran", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorJouhoIchiran)
            Me.columnErrorJouhoShosai = New Global.System.Data.DataColumn("ErrorJouhoShosai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorJouhoShosai)
            Me.columnTaishoHoho = New Global.System.Data.DataColumn("TaishoHoho", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTaishoHoho)
            Me.columnKokanJohoShikibetsuBango = New Global.System.Data.DataColumn("KokanJohoShikibetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKokanJohoShikibetsuBango)
            Me.columnRecordShubetsuCode = New Global.System.Data.DataColumn("RecordShubetsuCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecordShubetsuCode)
            Me.columnSoshinKahi = New Global.System.Data.DataColumn("SoshinKahi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSoshinKahi)
            Me.columnShubetsu = New Global.System.Data.DataColumn("Shubetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShubetsu)
            Me.columnYoshikiShubetsuBango = New Global.System.Data.DataColumn("YoshikiShubetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYoshikiShubetsuBango)
            Me.columnShubetsuSortKey = New Global.System.Data.DataColumn("ShubetsuSortKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShubetsuSortKey)
        End Sub
        Public Function NewErrorsRow() As ErrorsRow
            Return CType(Me.NewRow,ErrorsRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ErrorsRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ErrorsRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ErrorsRow
        Inherits Global.System.Data.DataRow
        Private tableErrors As ErrorsDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableErrors = CType(Me.Table,ErrorsDataTable)
        End Sub
        Public Property SeikyuShoruiMei() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.SeikyuShoruiMeiColumn), String.Empty, CType(Me(Me.tableErrors.SeikyuShoruiMeiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.SeikyuShoruiMeiColumn) = value
            End Set
        End Property
        Public Property ShichosonBango() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ShichosonBangoColumn), String.Empty, CType(Me(Me.tableErrors.ShichosonBangoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ShichosonBangoColumn) = value
            End Set
        End Property
        Public Property JukyushashoBango() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.JukyushashoBangoColumn), String.Empty, CType(Me(Me.tableErrors.JukyushashoBangoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.JukyushashoBangoColumn) = value
            End Set
        End Property
        Public Property Jukyushashimei() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.JukyushashimeiColumn), String.Empty, CType(Me(Me.tableErrors.JukyushashimeiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.JukyushashimeiColumn) = value
            End Set
        End Property
        Public Property ServiceTeikyoNengetsu() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ServiceTeikyoNengetsuColumn), String.Empty, CType(Me(Me.tableErrors.ServiceTeikyoNengetsuColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property
        Public Property ServiceTeikyoNengetsuWareki() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ServiceTeikyoNengetsuWarekiColumn), String.Empty, CType(Me(Me.tableErrors.ServiceTeikyoNengetsuWarekiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ServiceTeikyoNengetsuWarekiColumn) = value
            End Set
        End Property
        Public Property ServiceShurui() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ServiceShuruiColumn), String.Empty, CType(Me(Me.tableErrors.ServiceShuruiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ServiceShuruiColumn) = value
            End Set
        End Property
        Public Property ServiceMeisho() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ServiceMeishoColumn), String.Empty, CType(Me(Me.tableErrors.ServiceMeishoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ServiceMeishoColumn) = value
            End Set
        End Property
        Public Property ErrorCode() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ErrorCodeColumn), String.Empty, CType(Me(Me.tableErrors.ErrorCodeColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ErrorCodeColumn) = value
            End Set
        End Property
        Public Property ErrorNaiyo() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ErrorNaiyoColumn), String.Empty, CType(Me(Me.tableErrors.ErrorNaiyoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ErrorNaiyoColumn) = value
            End Set
        End Property
        Public Property ErrorJouhoIchiran() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ErrorJouhoIchiranColumn), String.Empty, CType(Me(Me.tableErrors.ErrorJouhoIchiranColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ErrorJouhoIchiranColumn) = value
            End Set
        End Property
        Public Property ErrorJouhoShosai() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ErrorJouhoShosaiColumn), String.Empty, CType(Me(Me.tableErrors.ErrorJouhoShosaiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ErrorJouhoShosaiColumn) = value
            End Set
        End Property
        Public Property TaishoHoho() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.TaishoHohoColumn), String.Empty, CType(Me(Me.tableErrors.TaishoHohoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.TaishoHohoColumn) = value
            End Set
        End Property
        Public Property KokanJohoShikibetsuBango() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.KokanJohoShikibetsuBangoColumn), String.Empty, CType(Me(Me.tableErrors.KokanJohoShikibetsuBangoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.KokanJohoShikibetsuBangoColumn) = value
            End Set
        End Property
        Public Property RecordShubetsuCode() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.RecordShubetsuCodeColumn), String.Empty, CType(Me(Me.tableErrors.RecordShubetsuCodeColumn),String))
            End Get
            Set
                Me(Me.tableErrors.RecordShubetsuCodeColumn) = value
            End Set
        End Property
        Public Property SoshinKahi() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.SoshinKahiColumn), String.Empty, CType(Me(Me.tableErrors.SoshinKahiColumn),String))
            End Get
            Set
                Me(Me.tableErrors.SoshinKahiColumn) = value
            End Set
        End Property
        Public Property Shubetsu() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ShubetsuColumn), String.Empty, CType(Me(Me.tableErrors.ShubetsuColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ShubetsuColumn) = value
            End Set
        End Property
        Public Property YoshikiShubetsuBango() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.YoshikiShubetsuBangoColumn), String.Empty, CType(Me(Me.tableErrors.YoshikiShubetsuBangoColumn),String))
            End Get
            Set
                Me(Me.tableErrors.YoshikiShubetsuBangoColumn) = value
            End Set
        End Property
        Public Property ShubetsuSortKey() As String
            Get
                Return If(Me.IsNull(Me.tableErrors.ShubetsuSortKeyColumn), String.Empty, CType(Me(Me.tableErrors.ShubetsuSortKeyColumn),String))
            End Get
            Set
                Me(Me.tableErrors.ShubetsuSortKeyColumn) = value
            End Set
        End Property
    End Class
End Class
