Option Strict Off
Option Explicit On

Partial Public Class dstYoshikiCheckInfo

    Public Delegate Function pfnCheckServiceCodeDelegateJ(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_seikyuRow), ByVal astrServiceCode As String, ByVal astrTeikyoDate As String) As Boolean

    Public Delegate Function pfnCheckServiceCodeDelegateK(ByVal tanisuhyoSeikyuRecords As List(Of dstTanisuhyoMaster.tani_cnt_hpshisetsu_seikyuRow), ByVal astrServiceCode As String, ByVal astrTeikyoDate As String) As Boolean

    Partial Public Class SeikyuMeisaiKihonInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of SeikyuMeisaiKihonInfoRow)

        Public Overloads Sub AddSeikyuMeisaiKihonInfoRow(ByVal row As SeikyuMeisaiKihonInfoRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddSeikyuMeisaiKihonInfoRow(ByVal ChangeInfoId As String, ByVal ShichosonBango As String, ByVal JigyoushoBango As String, ByVal JukyushashoBango As String, ByVal ServiceTeikyoNengetsu As String, ByVal ChiikiKubunCode As String, ByVal RiyosyaFutanJyogenGetsuGaku As String, ByVal ShiteJigyoshoBango As String, ByVal KanriKekka As String, ByVal JyukyushaShimeiKana As String) As SeikyuMeisaiKihonInfoRow
            Dim rowSeikyuMeisaiKihonInfoRow As SeikyuMeisaiKihonInfoRow = CType(Me.NewRow, SeikyuMeisaiKihonInfoRow)
            rowSeikyuMeisaiKihonInfoRow.ItemArray = New Object() {ChangeInfoId, ShichosonBango, JigyoushoBango, JukyushashoBango, ServiceTeikyoNengetsu, ChiikiKubunCode, RiyosyaFutanJyogenGetsuGaku, ShiteJigyoshoBango, KanriKekka, JyukyushaShimeiKana}
            Me.Rows.Add(rowSeikyuMeisaiKihonInfoRow)
            Return rowSeikyuMeisaiKihonInfoRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SeikyuMeisaiKihonInfoDataTable = CType(MyBase.Clone, SeikyuMeisaiKihonInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SeikyuMeisaiKihonInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnShichosonBango = MyBase.Columns("ShichosonBango")
            Me.columnJigyoushoBango = MyBase.Columns("JigyoushoBango")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnChiikiKubunCode = MyBase.Columns("ChiikiKubunCode")
            Me.columnRiyosyaFutanJyogenGetsuGaku = MyBase.Columns("RiyosyaFutanJyogenGetsuGaku")
            Me.columnShiteJigyoshoBango = MyBase.Columns("ShiteJigyoshoBango")
            Me.columnKanriKekka = MyBase.Columns("KanriKekka")
            Me.columnJyukyushaShimeiKana = MyBase.Columns("JyukyushaShimeiKana")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnShichosonBango = New Global.System.Data.DataColumn("ShichosonBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichosonBango)
            Me.columnJigyoushoBango = New Global.System.Data.DataColumn("JigyoushoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoushoBango)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnChiikiKubunCode = New Global.System.Data.DataColumn("ChiikiKubunCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChiikiKubunCode)
            Me.columnRiyosyaFutanJyogenGetsuGaku = New Global.System.Data.DataColumn("RiyosyaFutanJyogenGetsuGaku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRiyosyaFutanJyogenGetsuGaku)
            Me.columnShiteJigyoshoBango = New Global.System.Data.DataColumn("ShiteJigyoshoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShiteJigyoshoBango)
            Me.columnKanriKekka = New Global.System.Data.DataColumn("KanriKekka", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKanriKekka)
            Me.columnJyukyushaShimeiKana = New Global.System.Data.DataColumn("JyukyushaShimeiKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJyukyushaShimeiKana)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SeikyuMeisaiKihonInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SeikyuMeisaiKihonInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent SeikyuMeisaiKihonInfoRowChanged(Me, New SeikyuMeisaiKihonInfoRowChangeEvent(CType(e.Row, SeikyuMeisaiKihonInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent SeikyuMeisaiKihonInfoRowChanging(Me, New SeikyuMeisaiKihonInfoRowChangeEvent(CType(e.Row, SeikyuMeisaiKihonInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class SeikyuMeisaiKihonInfoRow
        Inherits Global.System.Data.DataRow

        Private tableSeikyuMeisaiKihonInfo As SeikyuMeisaiKihonInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSeikyuMeisaiKihonInfo = CType(Me.Table, SeikyuMeisaiKihonInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.ChangeInfoIdColumn)
        End Function

        Public Property ShichosonBango() As String
            Get
                If Me.IsShichosonBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.ShichosonBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.ShichosonBangoColumn) = value
            End Set
        End Property

        Public Function IsShichosonBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.ShichosonBangoColumn)
        End Function

        Public Property JigyoushoBango() As String
            Get
                If Me.IsJigyoushoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.JigyoushoBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.JigyoushoBangoColumn) = value
            End Set
        End Property

        Public Function IsJigyoushoBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.JigyoushoBangoColumn)
        End Function

        Public Property JukyushashoBango() As String
            Get
                If Me.IsJukyushashoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.JukyushashoBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.JukyushashoBangoColumn) = value
            End Set
        End Property

        Public Function IsJukyushashoBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.JukyushashoBangoColumn)
        End Function

        Public Property ServiceTeikyoNengetsu() As String
            Get
                If Me.IsServiceTeikyoNengetsuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.ServiceTeikyoNengetsuColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property

        Public Function IsServiceTeikyoNengetsuNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.ServiceTeikyoNengetsuColumn)
        End Function

        Public Property ChiikiKubunCode() As String
            Get
                If Me.IsChiikiKubunCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.ChiikiKubunCodeColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.ChiikiKubunCodeColumn) = value
            End Set
        End Property

        Public Function IsChiikiKubunCodeNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.ChiikiKubunCodeColumn)
        End Function

        Public Property RiyosyaFutanJyogenGetsuGaku() As String
            Get
                If Me.IsRiyosyaFutanJyogenGetsuGakuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.RiyosyaFutanJyogenGetsuGakuColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.RiyosyaFutanJyogenGetsuGakuColumn) = value
            End Set
        End Property

        Public Function IsRiyosyaFutanJyogenGetsuGakuNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.RiyosyaFutanJyogenGetsuGakuColumn)
        End Function

        Public Property ShiteJigyoshoBango() As String
            Get
                If Me.IsShiteJigyoshoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.ShiteJigyoshoBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.ShiteJigyoshoBangoColumn) = value
            End Set
        End Property

        Public Function IsShiteJigyoshoBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.ShiteJigyoshoBangoColumn)
        End Function

        Public Property KanriKekka() As String
            Get
                If Me.IsKanriKekkaNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.KanriKekkaColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.KanriKekkaColumn) = value
            End Set
        End Property

        Public Function IsKanriKekkaNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.KanriKekkaColumn)
        End Function

        Public Property JyukyushaShimeiKana() As String
            Get
                If Me.IsJyukyushaShimeiKanaNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiKihonInfo.JyukyushaShimeiKanaColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiKihonInfo.JyukyushaShimeiKanaColumn) = value
            End Set
        End Property

        Public Function IsJyukyushaShimeiKanaNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiKihonInfo.JyukyushaShimeiKanaColumn)
        End Function
    End Class

    Public Class SeikyuMeisaiKihonInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As SeikyuMeisaiKihonInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As SeikyuMeisaiKihonInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As SeikyuMeisaiKihonInfoRow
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

    Public Delegate Sub SeikyuMeisaiKihonInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As SeikyuMeisaiKihonInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class JissekiKihonInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of JissekiKihonInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnShichosonBango As Global.System.Data.DataColumn
        Private columnJigyoushoBango As Global.System.Data.DataColumn
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        Private columnYoushikiShubetsuBango As Global.System.Data.DataColumn
        Private columnRowNum As Global.System.Data.DataColumn
        Private columnColumnNum As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "JissekiKihonInfo"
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

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property ShichosonBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichosonBango
            End Get
        End Property

        Public ReadOnly Property JigyoushoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoushoBango
            End Get
        End Property

        Public ReadOnly Property JukyushashoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashoBango
            End Get
        End Property

        Public ReadOnly Property ServiceTeikyoNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsu
            End Get
        End Property

        Public ReadOnly Property YoushikiShubetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYoushikiShubetsuBango
            End Get
        End Property

        Public ReadOnly Property RowNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRowNum
            End Get
        End Property

        Public ReadOnly Property ColumnNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColumnNum
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As JissekiKihonInfoRow
            Get
                Return CType(Me.Rows(index), JissekiKihonInfoRow)
            End Get
        End Property

        Public Event JissekiKihonInfoRowChanging As JissekiKihonInfoRowChangeEventHandler

        Public Event JissekiKihonInfoRowChanged As JissekiKihonInfoRowChangeEventHandler

        Public Overloads Sub AddJissekiKihonInfoRow(ByVal row As JissekiKihonInfoRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddJissekiKihonInfoRow(ByVal ChangeInfoId As String, ByVal ShichosonBango As String, ByVal JigyoushoBango As String, ByVal JukyushashoBango As String, ByVal ServiceTeikyoNengetsu As String, ByVal YoushikiShubetsuBango As String, ByVal RowNum As Integer, ByVal ColumnNum As Integer) As JissekiKihonInfoRow
            Dim rowJissekiKihonInfoRow As JissekiKihonInfoRow = CType(Me.NewRow, JissekiKihonInfoRow)
            rowJissekiKihonInfoRow.ItemArray = New Object() {ChangeInfoId, ShichosonBango, JigyoushoBango, JukyushashoBango, ServiceTeikyoNengetsu, YoushikiShubetsuBango, RowNum, ColumnNum}
            Me.Rows.Add(rowJissekiKihonInfoRow)
            Return rowJissekiKihonInfoRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As JissekiKihonInfoDataTable = CType(MyBase.Clone, JissekiKihonInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New JissekiKihonInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnShichosonBango = MyBase.Columns("ShichosonBango")
            Me.columnJigyoushoBango = MyBase.Columns("JigyoushoBango")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnYoushikiShubetsuBango = MyBase.Columns("YoushikiShubetsuBango")
            Me.columnRowNum = MyBase.Columns("RowNum")
            Me.columnColumnNum = MyBase.Columns("ColumnNum")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnShichosonBango = New Global.System.Data.DataColumn("ShichosonBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichosonBango)
            Me.columnJigyoushoBango = New Global.System.Data.DataColumn("JigyoushoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoushoBango)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnYoushikiShubetsuBango = New Global.System.Data.DataColumn("YoushikiShubetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYoushikiShubetsuBango)
            Me.columnRowNum = New Global.System.Data.DataColumn("RowNum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRowNum)
            Me.columnColumnNum = New Global.System.Data.DataColumn("ColumnNum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColumnNum)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New JissekiKihonInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(JissekiKihonInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent JissekiKihonInfoRowChanged(Me, New JissekiKihonInfoRowChangeEvent(CType(e.Row, JissekiKihonInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent JissekiKihonInfoRowChanging(Me, New JissekiKihonInfoRowChangeEvent(CType(e.Row, JissekiKihonInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class JissekiKihonInfoRow
        Inherits Global.System.Data.DataRow

        Private tableJissekiKihonInfo As JissekiKihonInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableJissekiKihonInfo = CType(Me.Table, JissekiKihonInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.ChangeInfoIdColumn)
        End Function

        Public Property ShichosonBango() As String
            Get
                If Me.IsShichosonBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.ShichosonBangoColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.ShichosonBangoColumn) = value
            End Set
        End Property

        Public Function IsShichosonBangoNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.ShichosonBangoColumn)
        End Function

        Public Property JigyoushoBango() As String
            Get
                If Me.IsJigyoushoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.JigyoushoBangoColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.JigyoushoBangoColumn) = value
            End Set
        End Property

        Public Function IsJigyoushoBangoNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.JigyoushoBangoColumn)
        End Function

        Public Property JukyushashoBango() As String
            Get
                If Me.IsJukyushashoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.JukyushashoBangoColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.JukyushashoBangoColumn) = value
            End Set
        End Property

        Public Function IsJukyushashoBangoNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.JukyushashoBangoColumn)
        End Function

        Public Property ServiceTeikyoNengetsu() As String
            Get
                If Me.IsServiceTeikyoNengetsuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.ServiceTeikyoNengetsuColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property

        Public Function IsServiceTeikyoNengetsuNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.ServiceTeikyoNengetsuColumn)
        End Function

        Public Property YoushikiShubetsuBango() As String
            Get
                If Me.IsYoushikiShubetsuBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.YoushikiShubetsuBangoColumn), String)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.YoushikiShubetsuBangoColumn) = value
            End Set
        End Property

        Public Function IsYoushikiShubetsuBangoNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.YoushikiShubetsuBangoColumn)
        End Function

        Public Property RowNum() As Integer
            Get
                If Me.IsRowNumNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.RowNumColumn), Integer)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.RowNumColumn) = value
            End Set
        End Property

        Public Function IsRowNumNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.RowNumColumn)
        End Function

        Public Property ColumnNum() As Integer
            Get
                If Me.IsColumnNumNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableJissekiKihonInfo.ColumnNumColumn), Integer)
            End Get
            Set
                Me(Me.tableJissekiKihonInfo.ColumnNumColumn) = value
            End Set
        End Property

        Public Function IsColumnNumNull() As Boolean
            Return Me.IsNull(Me.tableJissekiKihonInfo.ColumnNumColumn)
        End Function
    End Class

    Public Class JissekiKihonInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As JissekiKihonInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As JissekiKihonInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As JissekiKihonInfoRow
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

    Public Delegate Sub JissekiKihonInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As JissekiKihonInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class RiyousyaFutanInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of RiyousyaFutanInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnShichosonBango As Global.System.Data.DataColumn
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        Private columnJyougenGakuKnriJigyoushoBango As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        Private columnSouHiyougaku As Global.System.Data.DataColumn
        Private columnMeisaiUmuFlg As Global.System.Data.DataColumn
        Private columnKanriKekka As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "RiyousyaFutanInfo"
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

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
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

        Public ReadOnly Property JyougenGakuKnriJigyoushoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJyougenGakuKnriJigyoushoBango
            End Get
        End Property

        Public ReadOnly Property ServiceTeikyoNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsu
            End Get
        End Property

        Public ReadOnly Property SouHiyougakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSouHiyougaku
            End Get
        End Property

        Public ReadOnly Property MeisaiUmuFlgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeisaiUmuFlg
            End Get
        End Property

        Public ReadOnly Property KanriKekkaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKanriKekka
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As RiyousyaFutanInfoRow
            Get
                Return CType(Me.Rows(index), RiyousyaFutanInfoRow)
            End Get
        End Property

        Public Event RiyousyaFutanInfoRowChanging As RiyousyaFutanInfoRowChangeEventHandler

        Public Event RiyousyaFutanInfoRowChanged As RiyousyaFutanInfoRowChangeEventHandler

        Public Overloads Sub AddRiyousyaFutanInfoRow(ByVal row As RiyousyaFutanInfoRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddRiyousyaFutanInfoRow(ByVal ChangeInfoId As String, ByVal ShichosonBango As String, ByVal JukyushashoBango As String, ByVal JyougenGakuKnriJigyoushoBango As String, ByVal ServiceTeikyoNengetsu As String, ByVal SouHiyougaku As Long, ByVal MeisaiUmuFlg As Boolean, ByVal KanriKekka As String) As RiyousyaFutanInfoRow
            Dim rowRiyousyaFutanInfoRow As RiyousyaFutanInfoRow = CType(Me.NewRow, RiyousyaFutanInfoRow)
            rowRiyousyaFutanInfoRow.ItemArray = New Object() {ChangeInfoId, ShichosonBango, JukyushashoBango, JyougenGakuKnriJigyoushoBango, ServiceTeikyoNengetsu, SouHiyougaku, MeisaiUmuFlg, KanriKekka}
            Me.Rows.Add(rowRiyousyaFutanInfoRow)
            Return rowRiyousyaFutanInfoRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As RiyousyaFutanInfoDataTable = CType(MyBase.Clone, RiyousyaFutanInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RiyousyaFutanInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnShichosonBango = MyBase.Columns("ShichosonBango")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnJyougenGakuKnriJigyoushoBango = MyBase.Columns("JyougenGakuKnriJigyoushoBango")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnSouHiyougaku = MyBase.Columns("SouHiyougaku")
            Me.columnMeisaiUmuFlg = MyBase.Columns("MeisaiUmuFlg")
            Me.columnKanriKekka = MyBase.Columns("KanriKekka")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnShichosonBango = New Global.System.Data.DataColumn("ShichosonBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichosonBango)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnJyougenGakuKnriJigyoushoBango = New Global.System.Data.DataColumn("JyougenGakuKnriJigyoushoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJyougenGakuKnriJigyoushoBango)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnSouHiyougaku = New Global.System.Data.DataColumn("SouHiyougaku", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSouHiyougaku)
            Me.columnMeisaiUmuFlg = New Global.System.Data.DataColumn("MeisaiUmuFlg", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeisaiUmuFlg)
            Me.columnKanriKekka = New Global.System.Data.DataColumn("KanriKekka", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKanriKekka)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RiyousyaFutanInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RiyousyaFutanInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent RiyousyaFutanInfoRowChanged(Me, New RiyousyaFutanInfoRowChangeEvent(CType(e.Row, RiyousyaFutanInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent RiyousyaFutanInfoRowChanging(Me, New RiyousyaFutanInfoRowChangeEvent(CType(e.Row, RiyousyaFutanInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class RiyousyaFutanInfoRow
        Inherits Global.System.Data.DataRow

        Private tableRiyousyaFutanInfo As RiyousyaFutanInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRiyousyaFutanInfo = CType(Me.Table, RiyousyaFutanInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.ChangeInfoIdColumn)
        End Function

        Public Property ShichosonBango() As String
            Get
                If Me.IsShichosonBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.ShichosonBangoColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.ShichosonBangoColumn) = value
            End Set
        End Property

        Public Function IsShichosonBangoNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.ShichosonBangoColumn)
        End Function

        Public Property JukyushashoBango() As String
            Get
                If Me.IsJukyushashoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.JukyushashoBangoColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.JukyushashoBangoColumn) = value
            End Set
        End Property

        Public Function IsJukyushashoBangoNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.JukyushashoBangoColumn)
        End Function

        Public Property JyougenGakuKnriJigyoushoBango() As String
            Get
                If Me.IsJyougenGakuKnriJigyoushoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.JyougenGakuKnriJigyoushoBangoColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.JyougenGakuKnriJigyoushoBangoColumn) = value
            End Set
        End Property

        Public Function IsJyougenGakuKnriJigyoushoBangoNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.JyougenGakuKnriJigyoushoBangoColumn)
        End Function

        Public Property ServiceTeikyoNengetsu() As String
            Get
                If Me.IsServiceTeikyoNengetsuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.ServiceTeikyoNengetsuColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property

        Public Function IsServiceTeikyoNengetsuNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.ServiceTeikyoNengetsuColumn)
        End Function

        Public Property SouHiyougaku() As Long
            Get
                If Me.IsSouHiyougakuNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.SouHiyougakuColumn), Long)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.SouHiyougakuColumn) = value
            End Set
        End Property

        Public Function IsSouHiyougakuNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.SouHiyougakuColumn)
        End Function

        Public Property MeisaiUmuFlg() As Boolean
            Get
                If Me.IsMeisaiUmuFlgNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.MeisaiUmuFlgColumn), Boolean)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.MeisaiUmuFlgColumn) = value
            End Set
        End Property

        Public Function IsMeisaiUmuFlgNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.MeisaiUmuFlgColumn)
        End Function

        Public Property KanriKekka() As String
            Get
                If Me.IsKanriKekkaNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableRiyousyaFutanInfo.KanriKekkaColumn), String)
            End Get
            Set
                Me(Me.tableRiyousyaFutanInfo.KanriKekkaColumn) = value
            End Set
        End Property

        Public Function IsKanriKekkaNull() As Boolean
            Return Me.IsNull(Me.tableRiyousyaFutanInfo.KanriKekkaColumn)
        End Function
    End Class

    Public Class RiyousyaFutanInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As RiyousyaFutanInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As RiyousyaFutanInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As RiyousyaFutanInfoRow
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

    Public Delegate Sub RiyousyaFutanInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As RiyousyaFutanInfoRowChangeEvent)

    <Global.System.Serializable()>
    Partial Public Class SeikyuMeisaiSyukeiInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of SeikyuMeisaiSyukeiInfoRow)
        Private columnChangeInfoId As Global.System.Data.DataColumn
        Private columnShichosonBango As Global.System.Data.DataColumn
        Private columnJigyoushoBango As Global.System.Data.DataColumn
        Private columnJukyushashoBango As Global.System.Data.DataColumn
        Private columnServiceTeikyoNengetsu As Global.System.Data.DataColumn
        Private columnServiceShuruiCode As Global.System.Data.DataColumn
        Private columnYoushikiShubetsuBango As Global.System.Data.DataColumn
        Private columnCheckTaishouFlg As Global.System.Data.DataColumn
        Private columnRowNum As Global.System.Data.DataColumn
        Private columnColumnNum As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "SeikyuMeisaiSyukeiInfo"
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

        Public ReadOnly Property ChangeInfoIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeInfoId
            End Get
        End Property

        Public ReadOnly Property ShichosonBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichosonBango
            End Get
        End Property

        Public ReadOnly Property JigyoushoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoushoBango
            End Get
        End Property

        Public ReadOnly Property JukyushashoBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJukyushashoBango
            End Get
        End Property

        Public ReadOnly Property ServiceTeikyoNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceTeikyoNengetsu
            End Get
        End Property

        Public ReadOnly Property ServiceShuruiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceShuruiCode
            End Get
        End Property

        Public ReadOnly Property YoushikiShubetsuBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYoushikiShubetsuBango
            End Get
        End Property

        Public ReadOnly Property CheckTaishouFlgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckTaishouFlg
            End Get
        End Property

        Public ReadOnly Property RowNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRowNum
            End Get
        End Property

        Public ReadOnly Property ColumnNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColumnNum
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As SeikyuMeisaiSyukeiInfoRow
            Get
                Return CType(Me.Rows(index), SeikyuMeisaiSyukeiInfoRow)
            End Get
        End Property

        Public Event SeikyuMeisaiSyukeiInfoRowChanging As SeikyuMeisaiSyukeiInfoRowChangeEventHandler

        Public Event SeikyuMeisaiSyukeiInfoRowChanged As SeikyuMeisaiSyukeiInfoRowChangeEventHandler

        Public Overloads Sub AddSeikyuMeisaiSyukeiInfoRow(ByVal row As SeikyuMeisaiSyukeiInfoRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddSeikyuMeisaiSyukeiInfoRow(ByVal ChangeInfoId As String, ByVal ShichosonBango As String, ByVal JigyoushoBango As String, ByVal JukyushashoBango As String, ByVal ServiceTeikyoNengetsu As String, ByVal ServiceShuruiCode As String, ByVal YoushikiShubetsuBango As String, ByVal CheckTaishouFlg As Boolean, ByVal RowNum As Integer, ByVal ColumnNum As Integer) As SeikyuMeisaiSyukeiInfoRow
            Dim rowSeikyuMeisaiSyukeiInfoRow As SeikyuMeisaiSyukeiInfoRow = CType(Me.NewRow, SeikyuMeisaiSyukeiInfoRow)
            rowSeikyuMeisaiSyukeiInfoRow.ItemArray = New Object() {ChangeInfoId, ShichosonBango, JigyoushoBango, JukyushashoBango, ServiceTeikyoNengetsu, ServiceShuruiCode, YoushikiShubetsuBango, CheckTaishouFlg, RowNum, ColumnNum}
            Me.Rows.Add(rowSeikyuMeisaiSyukeiInfoRow)
            Return rowSeikyuMeisaiSyukeiInfoRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SeikyuMeisaiSyukeiInfoDataTable = CType(MyBase.Clone, SeikyuMeisaiSyukeiInfoDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SeikyuMeisaiSyukeiInfoDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnChangeInfoId = MyBase.Columns("ChangeInfoId")
            Me.columnShichosonBango = MyBase.Columns("ShichosonBango")
            Me.columnJigyoushoBango = MyBase.Columns("JigyoushoBango")
            Me.columnJukyushashoBango = MyBase.Columns("JukyushashoBango")
            Me.columnServiceTeikyoNengetsu = MyBase.Columns("ServiceTeikyoNengetsu")
            Me.columnServiceShuruiCode = MyBase.Columns("ServiceShuruiCode")
            Me.columnYoushikiShubetsuBango = MyBase.Columns("YoushikiShubetsuBango")
            Me.columnCheckTaishouFlg = MyBase.Columns("CheckTaishouFlg")
            Me.columnRowNum = MyBase.Columns("RowNum")
            Me.columnColumnNum = MyBase.Columns("ColumnNum")
        End Sub

        Private Sub InitClass()
            Me.columnChangeInfoId = New Global.System.Data.DataColumn("ChangeInfoId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeInfoId)
            Me.columnShichosonBango = New Global.System.Data.DataColumn("ShichosonBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichosonBango)
            Me.columnJigyoushoBango = New Global.System.Data.DataColumn("JigyoushoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoushoBango)
            Me.columnJukyushashoBango = New Global.System.Data.DataColumn("JukyushashoBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJukyushashoBango)
            Me.columnServiceTeikyoNengetsu = New Global.System.Data.DataColumn("ServiceTeikyoNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceTeikyoNengetsu)
            Me.columnServiceShuruiCode = New Global.System.Data.DataColumn("ServiceShuruiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceShuruiCode)
            Me.columnYoushikiShubetsuBango = New Global.System.Data.DataColumn("YoushikiShubetsuBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYoushikiShubetsuBango)
            Me.columnCheckTaishouFlg = New Global.System.Data.DataColumn("CheckTaishouFlg", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCheckTaishouFlg)
            Me.columnRowNum = New Global.System.Data.DataColumn("RowNum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRowNum)
            Me.columnColumnNum = New Global.System.Data.DataColumn("ColumnNum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColumnNum)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SeikyuMeisaiSyukeiInfoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SeikyuMeisaiSyukeiInfoRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent SeikyuMeisaiSyukeiInfoRowChanged(Me, New SeikyuMeisaiSyukeiInfoRowChangeEvent(CType(e.Row, SeikyuMeisaiSyukeiInfoRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent SeikyuMeisaiSyukeiInfoRowChanging(Me, New SeikyuMeisaiSyukeiInfoRowChangeEvent(CType(e.Row, SeikyuMeisaiSyukeiInfoRow), e.Action))
        End Sub
    End Class

    Partial Public Class SeikyuMeisaiSyukeiInfoRow
        Inherits Global.System.Data.DataRow

        Private tableSeikyuMeisaiSyukeiInfo As SeikyuMeisaiSyukeiInfoDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSeikyuMeisaiSyukeiInfo = CType(Me.Table, SeikyuMeisaiSyukeiInfoDataTable)
        End Sub

        Public Property ChangeInfoId() As String
            Get
                If Me.IsChangeInfoIdNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.ChangeInfoIdColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.ChangeInfoIdColumn) = value
            End Set
        End Property

        Public Function IsChangeInfoIdNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.ChangeInfoIdColumn)
        End Function

        Public Property ShichosonBango() As String
            Get
                If Me.IsShichosonBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.ShichosonBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.ShichosonBangoColumn) = value
            End Set
        End Property

        Public Function IsShichosonBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.ShichosonBangoColumn)
        End Function

        Public Property JigyoushoBango() As String
            Get
                If Me.IsJigyoushoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.JigyoushoBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.JigyoushoBangoColumn) = value
            End Set
        End Property

        Public Function IsJigyoushoBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.JigyoushoBangoColumn)
        End Function

        Public Property JukyushashoBango() As String
            Get
                If Me.IsJukyushashoBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.JukyushashoBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.JukyushashoBangoColumn) = value
            End Set
        End Property

        Public Function IsJukyushashoBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.JukyushashoBangoColumn)
        End Function

        Public Property ServiceTeikyoNengetsu() As String
            Get
                If Me.IsServiceTeikyoNengetsuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.ServiceTeikyoNengetsuColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.ServiceTeikyoNengetsuColumn) = value
            End Set
        End Property

        Public Function IsServiceTeikyoNengetsuNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.ServiceTeikyoNengetsuColumn)
        End Function

        Public Property ServiceShuruiCode() As String
            Get
                If Me.IsServiceShuruiCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.ServiceShuruiCodeColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.ServiceShuruiCodeColumn) = value
            End Set
        End Property

        Public Function IsServiceShuruiCodeNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.ServiceShuruiCodeColumn)
        End Function

        Public Property YoushikiShubetsuBango() As String
            Get
                If Me.IsYoushikiShubetsuBangoNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.YoushikiShubetsuBangoColumn), String)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.YoushikiShubetsuBangoColumn) = value
            End Set
        End Property

        Public Function IsYoushikiShubetsuBangoNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.YoushikiShubetsuBangoColumn)
        End Function

        Public Property CheckTaishouFlg() As Boolean
            Get
                If Me.IsCheckTaishouFlgNull() Then
                    Return False
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.CheckTaishouFlgColumn), Boolean)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.CheckTaishouFlgColumn) = value
            End Set
        End Property

        Public Function IsCheckTaishouFlgNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.CheckTaishouFlgColumn)
        End Function

        Public Property RowNum() As Integer
            Get
                If Me.IsRowNumNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.RowNumColumn), Integer)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.RowNumColumn) = value
            End Set
        End Property

        Public Function IsRowNumNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.RowNumColumn)
        End Function

        Public Property ColumnNum() As Integer
            Get
                If Me.IsColumnNumNull() Then
                    Return 0
                End If
                Return CType(Me(Me.tableSeikyuMeisaiSyukeiInfo.ColumnNumColumn), Integer)
            End Get
            Set
                Me(Me.tableSeikyuMeisaiSyukeiInfo.ColumnNumColumn) = value
            End Set
        End Property

        Public Function IsColumnNumNull() As Boolean
            Return Me.IsNull(Me.tableSeikyuMeisaiSyukeiInfo.ColumnNumColumn)
        End Function
    End Class

    Public Class SeikyuMeisaiSyukeiInfoRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As SeikyuMeisaiSyukeiInfoRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As SeikyuMeisaiSyukeiInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As SeikyuMeisaiSyukeiInfoRow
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

    Public Delegate Sub SeikyuMeisaiSyukeiInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As SeikyuMeisaiSyukeiInfoRowChangeEvent)
End Class
