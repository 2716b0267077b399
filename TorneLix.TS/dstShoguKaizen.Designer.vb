Option Strict Off
Option Explicit On

'''<summary>
'''型付きデータセット dstShoguKaizen
'''</summary>
<Global.System.Serializable(),
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.Xml.Serialization.XmlRootAttribute("dstShoguKaizen")>
Partial Public Class dstShoguKaizen
    Inherits Global.System.Data.DataSet

    Private tableShoguKaizenSetting As ShoguKaizenSettingDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property ShoguKaizenSetting() As ShoguKaizenSettingDataTable
        Get
            Return Me.tableShoguKaizenSetting
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstShoguKaizen = CType(MyBase.Clone, dstShoguKaizen)
        cln.InitVars
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tableShoguKaizenSetting = CType(MyBase.Tables("ShoguKaizenSetting"), ShoguKaizenSettingDataTable)
        If Me.tableShoguKaizenSetting IsNot Nothing Then Me.tableShoguKaizenSetting.InitVars
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dstShoguKaizen"
        Me.Prefix = ""
        Me.Namespace = ""
        Me.EnforceConstraints = True
        Me.tableShoguKaizenSetting = New ShoguKaizenSettingDataTable()
        MyBase.Tables.Add(Me.tableShoguKaizenSetting)
    End Sub

    <Global.System.Serializable()>
    Partial Public Class ShoguKaizenSettingDataTable
        Inherits Global.System.Data.TypedTableBase(Of ShoguKaizenSettingRow)
        Private columnServiceShuruiCode As Global.System.Data.DataColumn
        Private columnTekiyouKaishiNengetsu As Global.System.Data.DataColumn
        Private columnKoufuJyoutai As Global.System.Data.DataColumn
        Private columnCareerPath As Global.System.Data.DataColumn
        Private columnShutaruJigyoushoServiceShuruiCode As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "ShoguKaizenSetting"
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

        Public ReadOnly Property ServiceShuruiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceShuruiCode
            End Get
        End Property

        Public ReadOnly Property TekiyouKaishiNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTekiyouKaishiNengetsu
            End Get
        End Property

        Public ReadOnly Property KoufuJyoutaiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoufuJyoutai
            End Get
        End Property

        Public ReadOnly Property CareerPathColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCareerPath
            End Get
        End Property

        Public ReadOnly Property ShutaruJigyoushoServiceShuruiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShutaruJigyoushoServiceShuruiCode
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As ShoguKaizenSettingRow
            Get
                Return CType(Me.Rows(index), ShoguKaizenSettingRow)
            End Get
        End Property

        Public Event ShoguKaizenSettingRowChanging As ShoguKaizenSettingRowChangeEventHandler

        Public Event ShoguKaizenSettingRowChanged As ShoguKaizenSettingRowChangeEventHandler

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ShoguKaizenSettingDataTable = CType(MyBase.Clone, ShoguKaizenSettingDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ShoguKaizenSettingDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnServiceShuruiCode = MyBase.Columns("ServiceShuruiCode")
            Me.columnTekiyouKaishiNengetsu = MyBase.Columns("TekiyouKaishiNengetsu")
            Me.columnKoufuJyoutai = MyBase.Columns("KoufuJyoutai")
            Me.columnCareerPath = MyBase.Columns("CareerPath")
            Me.columnShutaruJigyoushoServiceShuruiCode = MyBase.Columns("ShutaruJigyoushoServiceShuruiCode")
        End Sub

        Private Sub InitClass()
            Me.columnServiceShuruiCode = New Global.System.Data.DataColumn("ServiceShuruiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceShuruiCode)
            Me.columnTekiyouKaishiNengetsu = New Global.System.Data.DataColumn("TekiyouKaishiNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTekiyouKaishiNengetsu)
            Me.columnKoufuJyoutai = New Global.System.Data.DataColumn("KoufuJyoutai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoufuJyoutai)
            Me.columnCareerPath = New Global.System.Data.DataColumn("CareerPath", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCareerPath)
            Me.columnShutaruJigyoushoServiceShuruiCode = New Global.System.Data.DataColumn("ShutaruJigyoushoServiceShuruiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShutaruJigyoushoServiceShuruiCode)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ShoguKaizenSettingRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ShoguKaizenSettingRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ShoguKaizenSettingRowChanged(Me, New ShoguKaizenSettingRowChangeEvent(CType(e.Row, ShoguKaizenSettingRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ShoguKaizenSettingRowChanging(Me, New ShoguKaizenSettingRowChangeEvent(CType(e.Row, ShoguKaizenSettingRow), e.Action))
        End Sub
    End Class

    Partial Public Class ShoguKaizenSettingRow
        Inherits Global.System.Data.DataRow

        Private tableShoguKaizenSetting As ShoguKaizenSettingDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableShoguKaizenSetting = CType(Me.Table, ShoguKaizenSettingDataTable)
        End Sub

        Public Property ServiceShuruiCode() As String
            Get
                If Me.IsServiceShuruiCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableShoguKaizenSetting.ServiceShuruiCodeColumn), String)
            End Get
            Set
                Me(Me.tableShoguKaizenSetting.ServiceShuruiCodeColumn) = value
            End Set
        End Property

        Public Function IsServiceShuruiCodeNull() As Boolean
            Return Me.IsNull(Me.tableShoguKaizenSetting.ServiceShuruiCodeColumn)
        End Function

        Public Property TekiyouKaishiNengetsu() As String
            Get
                If Me.IsTekiyouKaishiNengetsuNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableShoguKaizenSetting.TekiyouKaishiNengetsuColumn), String)
            End Get
            Set
                Me(Me.tableShoguKaizenSetting.TekiyouKaishiNengetsuColumn) = value
            End Set
        End Property

        Public Function IsTekiyouKaishiNengetsuNull() As Boolean
            Return Me.IsNull(Me.tableShoguKaizenSetting.TekiyouKaishiNengetsuColumn)
        End Function

        Public Property KoufuJyoutai() As String
            Get
                If Me.IsKoufuJyoutaiNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableShoguKaizenSetting.KoufuJyoutaiColumn), String)
            End Get
            Set
                Me(Me.tableShoguKaizenSetting.KoufuJyoutaiColumn) = value
            End Set
        End Property

        Public Function IsKoufuJyoutaiNull() As Boolean
            Return Me.IsNull(Me.tableShoguKaizenSetting.KoufuJyoutaiColumn)
        End Function

        Public Property CareerPath() As String
            Get
                If Me.IsCareerPathNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableShoguKaizenSetting.CareerPathColumn), String)
            End Get
            Set
                Me(Me.tableShoguKaizenSetting.CareerPathColumn) = value
            End Set
        End Property

        Public Function IsCareerPathNull() As Boolean
            Return Me.IsNull(Me.tableShoguKaizenSetting.CareerPathColumn)
        End Function

        Public Property ShutaruJigyoushoServiceShuruiCode() As String
            Get
                If Me.IsShutaruJigyoushoServiceShuruiCodeNull() Then
                    Return String.Empty
                End If
                Return CType(Me(Me.tableShoguKaizenSetting.ShutaruJigyoushoServiceShuruiCodeColumn), String)
            End Get
            Set
                Me(Me.tableShoguKaizenSetting.ShutaruJigyoushoServiceShuruiCodeColumn) = value
            End Set
        End Property

        Public Function IsShutaruJigyoushoServiceShuruiCodeNull() As Boolean
            Return Me.IsNull(Me.tableShoguKaizenSetting.ShutaruJigyoushoServiceShuruiCodeColumn)
        End Function
    End Class

    Public Class ShoguKaizenSettingRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ShoguKaizenSettingRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ShoguKaizenSettingRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ShoguKaizenSettingRow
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

    Public Delegate Sub ShoguKaizenSettingRowChangeEventHandler(ByVal sender As Object, ByVal e As ShoguKaizenSettingRowChangeEvent)
End Class
