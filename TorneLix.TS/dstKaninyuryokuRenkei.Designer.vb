'''<summary>
'''簡易入力連携で返す通知文書情報です。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstKaninyuryokuRenkei
    Inherits Global.System.Data.DataSet
    Private tableTsuuchiBunshoJouhou As TsuuchiBunshoJouhouDataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property TsuuchiBunshoJouhou() As TsuuchiBunshoJouhouDataTable
        Get
            Return Me.tableTsuuchiBunshoJouhou
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstKaninyuryokuRenkei = CType(MyBase.Clone,dstKaninyuryokuRenkei)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableTsuuchiBunshoJouhou = CType(MyBase.Tables("TsuuchiBunshoJouhou"),TsuuchiBunshoJouhouDataTable)
        If (Not (Me.tableTsuuchiBunshoJouhou) Is Nothing) Then
            Me.tableTsuuchiBunshoJouhou.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstKaninyuryokuRenkei"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableTsuuchiBunshoJouhou = New TsuuchiBunshoJouhouDataTable()
        MyBase.Tables.Add(Me.tableTsuuchiBunshoJouhou)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class TsuuchiBunshoJouhouDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnTsuuchiBunshoBangou As Global.System.Data.DataColumn
        Private columnShoruiMei As Global.System.Data.DataColumn
        Private columnDataTypeMei As Global.System.Data.DataColumn
        Private columnShokuinHakkouNichiji As Global.System.Data.DataColumn
        Private columnShokuinHakkouNichijiDisp As Global.System.Data.DataColumn
        Private columnJuryouKakuninNichiji As Global.System.Data.DataColumn
        Private columnJuryouKakuninNichijiDisp As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "TsuuchiBunshoJouhou"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property TsuuchiBunshoBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTsuuchiBunshoBangou
            End Get
        End Property
        Public ReadOnly Property ShoruiMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShoruiMei
            End Get
        End Property
        Public ReadOnly Property DataTypeMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataTypeMei
            End Get
        End Property
        Public ReadOnly Property ShokuinHakkouNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShokuinHakkouNichiji
            End Get
        End Property
        Public ReadOnly Property ShokuinHakkouNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShokuinHakkouNichijiDisp
            End Get
        End Property
        Public ReadOnly Property JuryouKakuninNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninNichiji
            End Get
        End Property
        Public ReadOnly Property JuryouKakuninNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninNichijiDisp
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As TsuuchiBunshoJouhouRow
            Get
                Return CType(Me.Rows(index),TsuuchiBunshoJouhouRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TsuuchiBunshoJouhouDataTable = CType(MyBase.Clone,TsuuchiBunshoJouhouDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TsuuchiBunshoJouhouDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnTsuuchiBunshoBangou = MyBase.Columns("TsuuchiBunshoBangou")
            Me.columnShoruiMei = MyBase.Columns("ShoruiMei")
            Me.columnDataTypeMei = MyBase.Columns("DataTypeMei")
            Me.columnShokuinHakkouNichiji = MyBase.Columns("ShokuinHakkouNichiji")
            Me.columnShokuinHakkouNichijiDisp = MyBase.Columns("ShokuinHakkouNichijiDisp")
            Me.columnJuryouKakuninNichiji = MyBase.Columns("JuryouKakuninNichiji")
            Me.columnJuryouKakuninNichijiDisp = MyBase.Columns("JuryouKakuninNichijiDisp")
        End Sub
        Private Sub InitClass()
            Me.columnTsuuchiBunshoBangou = New Global.System.Data.DataColumn("TsuuchiBunshoBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTsuuchiBunshoBangou)
            Me.columnShoruiMei = New Global.System.Data.DataColumn("ShoruiMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShoruiMei)
            Me.columnDataTypeMei = New Global.System.Data.DataColumn("DataTypeMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataTypeMei)
            Me.columnShokuinHakkouNichiji = New Global.System.Data.DataColumn("ShokuinHakkouNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShokuinHakkouNichiji)
            Me.columnShokuinHakkouNichijiDisp = New Global.System.Data.DataColumn("ShokuinHakkouNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShokuinHakkouNichijiDisp)
            Me.columnJuryouKakuninNichiji = New Global.System.Data.DataColumn("JuryouKakuninNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninNichiji)
            Me.columnJuryouKakuninNichijiDisp = New Global.System.Data.DataColumn("JuryouKakuninNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninNichijiDisp)
        End Sub
        Public Function NewTsuuchiBunshoJouhouRow() As TsuuchiBunshoJouhouRow
            Return CType(Me.NewRow,TsuuchiBunshoJouhouRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TsuuchiBunshoJouhouRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TsuuchiBunshoJouhouRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TsuuchiBunshoJouhouRow
        Inherits Global.System.Data.DataRow
        Private tableTsuuchiBunshoJouhou As TsuuchiBunshoJouhouDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTsuuchiBunshoJouhou = CType(Me.Table,TsuuchiBunshoJouhouDataTable)
        End Sub
        Public Property TsuuchiBunshoBangou() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.TsuuchiBunshoBangouColumn) = value
            End Set
        End Property
        Public Property ShoruiMei() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.ShoruiMeiColumn) = value
            End Set
        End Property
        Public Property DataTypeMei() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.DataTypeMeiColumn) = value
            End Set
        End Property
        Public Property ShokuinHakkouNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiColumn) = value
            End Set
        End Property
        Public Property ShokuinHakkouNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiDispColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.ShokuinHakkouNichijiDispColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiDispColumn), String.Empty, CType(Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableTsuuchiBunshoJouhou.JuryouKakuninNichijiDispColumn) = value
            End Set
        End Property
    End Class
End Class
