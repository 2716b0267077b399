'''<summary>
'''保守情報（事業所・代理人・処遇改善）を保持する型付きデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstMaster
    Inherits Global.System.Data.DataSet
    Private tableM01 As M01DataTable
    Private tableM01KeyView As M01KeyViewDataTable
    Private tableM02 As M02DataTable
    Private tableM03 As M03DataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property M01() As M01DataTable
        Get
            Return Me.tableM01
        End Get
    End Property
    Public ReadOnly Property M01KeyView() As M01KeyViewDataTable
        Get
            Return Me.tableM01KeyView
        End Get
    End Property
    Public ReadOnly Property M02() As M02DataTable
        Get
            Return Me.tableM02
        End Get
    End Property
    Public ReadOnly Property M03() As M03DataTable
        Get
            Return Me.tableM03
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstMaster = CType(MyBase.Clone,dstMaster)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableM01 = CType(MyBase.Tables("M01"),M01DataTable)
        If (Not (Me.tableM01) Is Nothing) Then
            Me.tableM01.InitVars
        End If
        Me.tableM01KeyView = CType(MyBase.Tables("M01KeyView"),M01KeyViewDataTable)
        If (Not (Me.tableM01KeyView) Is Nothing) Then
            Me.tableM01KeyView.InitVars
        End If
        Me.tableM02 = CType(MyBase.Tables("M02"),M02DataTable)
        If (Not (Me.tableM02) Is Nothing) Then
            Me.tableM02.InitVars
        End If
        Me.tableM03 = CType(MyBase.Tables("M03"),M03DataTable)
        If (Not (Me.tableM03) Is Nothing) Then
            Me.tableM03.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstMaster"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableM01 = New M01DataTable()
        MyBase.Tables.Add(Me.tableM01)
        Me.tableM01KeyView = New M01KeyViewDataTable()
        MyBase.Tables.Add(Me.tableM01KeyView)
        Me.tableM02 = New M02DataTable()
        MyBase.Tables.Add(Me.tableM02)
        Me.tableM03 = New M03DataTable()
        MyBase.Tables.Add(Me.tableM03)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class M01DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnPassword As Global.System.Data.DataColumn
        Private columnMeishoKana As Global.System.Data.DataColumn
        Private columnMeishoKanji As Global.System.Data.DataColumn
        Private columnYubinBango As Global.System.Data.DataColumn
        Private columnJushoKana As Global.System.Data.DataColumn
        Private columnJushoKanji As Global.System.Data.DataColumn
        Private columnDenwa As Global.System.Data.DataColumn
        Private columnFax As Global.System.Data.DataColumn
        Private columnDaihyoshaSimeiKana As Global.System.Data.DataColumn
        Private columnDaihyoshaSimeiKanji As Global.System.Data.DataColumn
        Private columnDaihyoshaShokumei As Global.System.Data.DataColumn
        Private columnMail As Global.System.Data.DataColumn
        Private columnRegisterDate As Global.System.Data.DataColumn
        Private columnUpdateDate As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "M01"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property PasswordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassword
            End Get
        End Property
        Public ReadOnly Property MeishoKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeishoKana
            End Get
        End Property
        Public ReadOnly Property MeishoKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeishoKanji
            End Get
        End Property
        Public ReadOnly Property YubinBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYubinBango
            End Get
        End Property
        Public ReadOnly Property JushoKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJushoKana
            End Get
        End Property
        Public ReadOnly Property JushoKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJushoKanji
            End Get
        End Property
        Public ReadOnly Property DenwaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDenwa
            End Get
        End Property
        Public ReadOnly Property FaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFax
            End Get
        End Property
        Public ReadOnly Property DaihyoshaSimeiKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaSimeiKana
            End Get
        End Property
        Public ReadOnly Property DaihyoshaSimeiKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaSimeiKanji
            End Get
        End Property
        Public ReadOnly Property DaihyoshaShokumeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaShokumei
            End Get
        End Property
        Public ReadOnly Property MailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMail
            End Get
        End Property
        Public ReadOnly Property RegisterDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegisterDate
            End Get
        End Property
        Public ReadOnly Property UpdateDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdateDate
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As M01Row
            Get
                Return CType(Me.Rows(index),M01Row)
            End Get
        End Property
        Public Overloads Sub AddM01Row(ByVal row As M01Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As M01DataTable = CType(MyBase.Clone,M01DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New M01DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnPassword = MyBase.Columns("Password")
            Me.columnMeishoKana = MyBase.Columns("MeishoKana")
            Me.columnMeishoKanji = MyBase.Columns("MeishoKanji")
            Me.columnYubinBango = MyBase.Columns("YubinBango")
            Me.columnJushoKana = MyBase.Columns("JushoKana")
            Me.columnJushoKanji = MyBase.Columns("JushoKanji")
            Me.columnDenwa = MyBase.Columns("Denwa")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnDaihyoshaSimeiKana = MyBase.Columns("DaihyoshaSimeiKana")
            Me.columnDaihyoshaSimeiKanji = MyBase.Columns("DaihyoshaSimeiKanji")
            Me.columnDaihyoshaShokumei = MyBase.Columns("DaihyoshaShokumei")
            Me.columnMail = MyBase.Columns("Mail")
            Me.columnRegisterDate = MyBase.Columns("RegisterDate")
            Me.columnUpdateDate = MyBase.Columns("UpdateDate")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnPassword = New Global.System.Data.DataColumn("Password", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPassword)
            Me.columnMeishoKana = New Global.System.Data.DataColumn("MeishoKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeishoKana)
            Me.columnMeishoKanji = New Global.System.Data.DataColumn("MeishoKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeishoKanji)
            Me.columnYubinBango = New Global.System.Data.DataColumn("YubinBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYubinBango)
            Me.columnJushoKana = New Global.System.Data.DataColumn("JushoKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJushoKana)
            Me.columnJushoKanji = New Global.System.Data.DataColumn("JushoKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJushoKanji)
            Me.columnDenwa = New Global.System.Data.DataColumn("Denwa", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDenwa)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnDaihyoshaSimeiKana = New Global.System.Data.DataColumn("DaihyoshaSimeiKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaSimeiKana)
            Me.columnDaihyoshaSimeiKanji = New Global.System.Data.DataColumn("DaihyoshaSimeiKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaSimeiKanji)
            Me.columnDaihyoshaShokumei = New Global.System.Data.DataColumn("DaihyoshaShokumei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaShokumei)
            Me.columnMail = New Global.System.Data.DataColumn("Mail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMail)
            Me.columnRegisterDate = New Global.System.Data.DataColumn("RegisterDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegisterDate)
            Me.columnUpdateDate = New Global.System.Data.DataColumn("UpdateDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdateDate)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnJigyoshoNo.MaxLength = 10
            Me.columnPassword.Caption = "パスワード"
            Me.columnMeishoKana.Caption = "名称カナ"
            Me.columnMeishoKanji.Caption = "名称漢字"
            Me.columnYubinBango.Caption = "郵便番号"
            Me.columnJushoKana.Caption = "住所カナ"
            Me.columnJushoKanji.Caption = "住所漢字"
            Me.columnDenwa.Caption = "電話番号"
            Me.columnFax.Caption = "FAX番号"
            Me.columnDaihyoshaSimeiKana.Caption = "代表者氏名カナ"
            Me.columnDaihyoshaSimeiKanji.Caption = "代表者氏名漢字"
            Me.columnDaihyoshaShokumei.Caption = "代表者職名"
            Me.columnMail.Caption = "メールアドレス"
            Me.columnRegisterDate.Caption = "登録日時"
            Me.columnUpdateDate.Caption = "更新日時"
        End Sub
        Public Function NewM01Row() As M01Row
            Return CType(Me.NewRow,M01Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New M01Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(M01Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class M01Row
        Inherits Global.System.Data.DataRow
        Private tableM01 As M01DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableM01 = CType(Me.Table,M01DataTable)
        End Sub
        Public Property Password() As String
            Get
                Return If(Me.IsNull(Me.tableM01.PasswordColumn), String.Empty, CType(Me(Me.tableM01.PasswordColumn),String))
            End Get
            Set
                Me(Me.tableM01.PasswordColumn) = value
            End Set
        End Property
        Public Property MeishoKanji() As String
            Get
                Return If(Me.IsNull(Me.tableM01.MeishoKanjiColumn), String.Empty, CType(Me(Me.tableM01.MeishoKanjiColumn),String))
            End Get
            Set
                Me(Me.tableM01.MeishoKanjiColumn) = value
            End Set
        End Property
        Public Property RegisterDate() As String
            Get
                Return If(Me.IsNull(Me.tableM01.RegisterDateColumn), String.Empty, CType(Me(Me.tableM01.RegisterDateColumn),String))
            End Get
            Set
                Me(Me.tableM01.RegisterDateColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class M01KeyViewDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "M01KeyView"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As M01KeyViewRow
            Get
                Return CType(Me.Rows(index),M01KeyViewRow)
            End Get
        End Property
        Public Overloads Sub AddM01KeyViewRow(ByVal row As M01KeyViewRow)
            Me.Rows.Add(row)
        End Sub
        Public Overloads Function AddM01KeyViewRow(ByVal JigyoshoNo As String) As M01KeyViewRow
            Dim rowM01KeyViewRow As M01KeyViewRow = CType(Me.NewRow,M01KeyViewRow)
            Dim columnValuesArray() As Object = New Object() {JigyoshoNo}
            rowM01KeyViewRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowM01KeyViewRow)
            Return rowM01KeyViewRow
        End Function
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As M01KeyViewDataTable = CType(MyBase.Clone,M01KeyViewDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New M01KeyViewDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnJigyoshoNo.MaxLength = 10
        End Sub
        Public Function NewM01KeyViewRow() As M01KeyViewRow
            Return CType(Me.NewRow,M01KeyViewRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New M01KeyViewRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(M01KeyViewRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class M01KeyViewRow
        Inherits Global.System.Data.DataRow
        Private tableM01KeyView As M01KeyViewDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableM01KeyView = CType(Me.Table,M01KeyViewDataTable)
        End Sub
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableM01KeyView.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableM01KeyView.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableM01KeyView.JigyoshoNoColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class M02DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnMeishoKana As Global.System.Data.DataColumn
        Private columnMeishoKanji As Global.System.Data.DataColumn
        Private columnYubinBango As Global.System.Data.DataColumn
        Private columnJushoKana As Global.System.Data.DataColumn
        Private columnJushoKanji As Global.System.Data.DataColumn
        Private columnDenwa As Global.System.Data.DataColumn
        Private columnFax As Global.System.Data.DataColumn
        Private columnDaihyoshaSimeiKana As Global.System.Data.DataColumn
        Private columnDaihyoshaSimeiKanji As Global.System.Data.DataColumn
        Private columnDaihyoshaShokumei As Global.System.Data.DataColumn
        Private columnMail As Global.System.Data.DataColumn
        Private columnRegisterDate As Global.System.Data.DataColumn
        Private columnUpdateDate As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "M02"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property MeishoKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeishoKana
            End Get
        End Property
        Public ReadOnly Property MeishoKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeishoKanji
            End Get
        End Property
        Public ReadOnly Property YubinBangoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYubinBango
            End Get
        End Property
        Public ReadOnly Property JushoKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJushoKana
            End Get
        End Property
        Public ReadOnly Property JushoKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJushoKanji
            End Get
        End Property
        Public ReadOnly Property DenwaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDenwa
            End Get
        End Property
        Public ReadOnly Property FaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFax
            End Get
        End Property
        Public ReadOnly Property DaihyoshaSimeiKanaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaSimeiKana
            End Get
        End Property
        Public ReadOnly Property DaihyoshaSimeiKanjiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaSimeiKanji
            End Get
        End Property
        Public ReadOnly Property DaihyoshaShokumeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDaihyoshaShokumei
            End Get
        End Property
        Public ReadOnly Property MailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMail
            End Get
        End Property
        Public ReadOnly Property RegisterDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegisterDate
            End Get
        End Property
        Public ReadOnly Property UpdateDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdateDate
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As M02Row
            Get
                Return CType(Me.Rows(index),M02Row)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As M02DataTable = CType(MyBase.Clone,M02DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New M02DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnMeishoKana = MyBase.Columns("MeishoKana")
            Me.columnMeishoKanji = MyBase.Columns("MeishoKanji")
            Me.columnYubinBango = MyBase.Columns("YubinBango")
            Me.columnJushoKana = MyBase.Columns("JushoKana")
            Me.columnJushoKanji = MyBase.Columns("JushoKanji")
            Me.columnDenwa = MyBase.Columns("Denwa")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnDaihyoshaSimeiKana = MyBase.Columns("DaihyoshaSimeiKana")
            Me.columnDaihyoshaSimeiKanji = MyBase.Columns("DaihyoshaSimeiKanji")
            Me.columnDaihyoshaShokumei = MyBase.Columns("DaihyoshaShokumei")
            Me.columnMail = MyBase.Columns("Mail")
            Me.columnRegisterDate = MyBase.Columns("RegisterDate")
            Me.columnUpdateDate = MyBase.Columns("UpdateDate")
        End Sub
        Private Sub InitClass()
            Me.columnMeishoKana = New Global.System.Data.DataColumn("MeishoKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeishoKana)
            Me.columnMeishoKanji = New Global.System.Data.DataColumn("MeishoKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeishoKanji)
            Me.columnYubinBango = New Global.System.Data.DataColumn("YubinBango", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYubinBango)
            Me.columnJushoKana = New Global.System.Data.DataColumn("JushoKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJushoKana)
            Me.columnJushoKanji = New Global.System.Data.DataColumn("JushoKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJushoKanji)
            Me.columnDenwa = New Global.System.Data.DataColumn("Denwa", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDenwa)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnDaihyoshaSimeiKana = New Global.System.Data.DataColumn("DaihyoshaSimeiKana", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaSimeiKana)
            Me.columnDaihyoshaSimeiKanji = New Global.System.Data.DataColumn("DaihyoshaSimeiKanji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaSimeiKanji)
            Me.columnDaihyoshaShokumei = New Global.System.Data.DataColumn("DaihyoshaShokumei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDaihyoshaShokumei)
            Me.columnMail = New Global.System.Data.DataColumn("Mail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMail)
            Me.columnRegisterDate = New Global.System.Data.DataColumn("RegisterDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegisterDate)
            Me.columnUpdateDate = New Global.System.Data.DataColumn("UpdateDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdateDate)
            Me.columnMeishoKana.Caption = "名称カナ"
            Me.columnMeishoKanji.Caption = "名称漢字"
            Me.columnYubinBango.Caption = "郵便番号"
            Me.columnJushoKana.Caption = "住所カナ"
            Me.columnJushoKanji.Caption = "住所漢字"
            Me.columnDenwa.Caption = "電話番号"
            Me.columnFax.Caption = "FAX番号"
            Me.columnDaihyoshaSimeiKana.Caption = "代表者氏名カナ"
            Me.columnDaihyoshaSimeiKanji.Caption = "代表者氏名漢字"
            Me.columnDaihyoshaShokumei.Caption = "代表者職名"
            Me.columnMail.Caption = "メールアドレス"
            Me.columnRegisterDate.Caption = "登録日時"
            Me.columnUpdateDate.Caption = "更新日時"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New M02Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(M02Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class M02Row
        Inherits Global.System.Data.DataRow
        Private tableM02 As M02DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableM02 = CType(Me.Table,M02DataTable)
        End Sub
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class M03DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnServiceShuruiCode As Global.System.Data.DataColumn
        Private columnServiceShuruiName As Global.System.Data.DataColumn
        Private columnTekiyouKaishiNengetsu As Global.System.Data.DataColumn
        Private columnTekiyouKaishiNengetsuDisp As Global.System.Data.DataColumn
        Private columnCareerPath As Global.System.Data.DataColumn
        Private columnKoufuJyoutai As Global.System.Data.DataColumn
        Private columnShutaruJigyoushoServiceShuruiCode As Global.System.Data.DataColumn
        Private columnShutaruJigyoushoServiceShuruiName As Global.System.Data.DataColumn
        Private columnShutaruJigyoushoServiceShuruiDisp As Global.System.Data.DataColumn
        Private columnRegisterDate As Global.System.Data.DataColumn
        Private columnUpdateDate As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "M03"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property ServiceShuruiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceShuruiCode
            End Get
        End Property
        Public ReadOnly Property ServiceShuruiNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnServiceShuruiName
            End Get
        End Property
        Public ReadOnly Property TekiyouKaishiNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTekiyouKaishiNengetsu
            End Get
        End Property
        Public ReadOnly Property TekiyouKaishiNengetsuDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTekiyouKaishiNengetsuDisp
            End Get
        End Property
        Public ReadOnly Property CareerPathColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCareerPath
            End Get
        End Property
        Public ReadOnly Property KoufuJyoutaiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoufuJyoutai
            End Get
        End Property
        Public ReadOnly Property ShutaruJigyoushoServiceShuruiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShutaruJigyoushoServiceShuruiCode
            End Get
        End Property
        Public ReadOnly Property ShutaruJigyoushoServiceShuruiNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShutaruJigyoushoServiceShuruiName
            End Get
        End Property
        Public ReadOnly Property ShutaruJigyoushoServiceShuruiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShutaruJigyoushoServiceShuruiDisp
            End Get
        End Property
        Public ReadOnly Property RegisterDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegisterDate
            End Get
        End Property
        Public ReadOnly Property UpdateDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdateDate
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As M03Row
            Get
                Return CType(Me.Rows(index),M03Row)
            End Get
        End Property
        Public Overloads Sub AddM03Row(ByVal row As M03Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As M03DataTable = CType(MyBase.Clone,M03DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New M03DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnServiceShuruiCode = MyBase.Columns("ServiceShuruiCode")
            Me.columnServiceShuruiName = MyBase.Columns("ServiceShuruiName")
            Me.columnTekiyouKaishiNengetsu = MyBase.Columns("TekiyouKaishiNengetsu")
            Me.columnTekiyouKaishiNengetsuDisp = MyBase.Columns("TekiyouKaishiNengetsuDisp")
            Me.columnCareerPath = MyBase.Columns("CareerPath")
            Me.columnKoufuJyoutai = MyBase.Columns("KoufuJyoutai")
            Me.columnShutaruJigyoushoServiceShuruiCode = MyBase.Columns("ShutaruJigyoushoServiceShuruiCode")
            Me.columnShutaruJigyoushoServiceShuruiName = MyBase.Columns("ShutaruJigyoushoServiceShuruiName")
            Me.columnShutaruJigyoushoServiceShuruiDisp = MyBase.Columns("ShutaruJigyoushoServiceShuruiDisp")
            Me.columnRegisterDate = MyBase.Columns("RegisterDate")
            Me.columnUpdateDate = MyBase.Columns("UpdateDate")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnServiceShuruiCode = New Global.System.Data.DataColumn("ServiceShuruiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceShuruiCode)
            Me.columnServiceShuruiName = New Global.System.Data.DataColumn("ServiceShuruiName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnServiceShuruiName)
            Me.columnTekiyouKaishiNengetsu = New Global.System.Data.DataColumn("TekiyouKaishiNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTekiyouKaishiNengetsu)
            Me.columnTekiyouKaishiNengetsuDisp = New Global.System.Data.DataColumn("TekiyouKaishiNengetsuDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTekiyouKaishiNengetsuDisp)
            Me.columnCareerPath = New Global.System.Data.DataColumn("CareerPath", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCareerPath)
            Me.columnKoufuJyoutai = New Global.System.Data.DataColumn("KoufuJyoutai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoufuJyoutai)
            Me.columnShutaruJigyoushoServiceShuruiCode = New Global.System.Data.DataColumn("ShutaruJigyoushoServiceShuruiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShutaruJigyoushoServiceShuruiCode)
            Me.columnShutaruJigyoushoServiceShuruiName = New Global.System.Data.DataColumn("ShutaruJigyoushoServiceShuruiName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShutaruJigyoushoServiceShuruiName)
            Me.columnShutaruJigyoushoServiceShuruiDisp = New Global.System.Data.DataColumn("ShutaruJigyoushoServiceShuruiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShutaruJigyoushoServiceShuruiDisp)
            Me.columnRegisterDate = New Global.System.Data.DataColumn("RegisterDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegisterDate)
            Me.columnUpdateDate = New Global.System.Data.DataColumn("UpdateDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdateDate)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnJigyoshoNo.MaxLength = 10
            Me.columnServiceShuruiCode.Caption = "サービス種類コード"
            Me.columnServiceShuruiName.Caption = "サービス種類名称"
            Me.columnTekiyouKaishiNengetsu.Caption = "適用開始年月"
            Me.columnTekiyouKaishiNengetsuDisp.Caption = "適用開始年月表示"
            Me.columnCareerPath.Caption = "キャリアパス区分"
            Me.columnKoufuJyoutai.Caption = "交付状態"
            Me.columnShutaruJigyoushoServiceShuruiCode.Caption = "主たる事業所サービス種類コード"
            Me.columnShutaruJigyoushoServiceShuruiName.Caption = "主たる事業所サービス種類名称"
            Me.columnShutaruJigyoushoServiceShuruiDisp.Caption = "主たる事業所サービス種類表示"
            Me.columnRegisterDate.Caption = "登録日時"
            Me.columnUpdateDate.Caption = "更新日時"
        End Sub
        Public Function NewM03Row() As M03Row
            Return CType(Me.NewRow,M03Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New M03Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(M03Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class M03Row
        Inherits Global.System.Data.DataRow
        Private tableM03 As M03DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableM03 = CType(Me.Table,M03DataTable)
        End Sub
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableM03.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableM03.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableM03.JigyoshoNoColumn) = value
            End Set
        End Property
        Public Property ServiceShuruiCode() As String
            Get
                Return If(Me.IsNull(Me.tableM03.ServiceShuruiCodeColumn), String.Empty, CType(Me(Me.tableM03.ServiceShuruiCodeColumn),String))
            End Get
            Set
                Me(Me.tableM03.ServiceShuruiCodeColumn) = value
            End Set
        End Property
        Public Property ServiceShuruiName() As String
            Get
                Return If(Me.IsNull(Me.tableM03.ServiceShuruiNameColumn), String.Empty, CType(Me(Me.tableM03.ServiceShuruiNameColumn),String))
            End Get
            Set
                Me(Me.tableM03.ServiceShuruiNameColumn) = value
            End Set
        End Property
        Public Property TekiyouKaishiNengetsu() As String
            Get
                Return If(Me.IsNull(Me.tableM03.TekiyouKaishiNengetsuColumn), String.Empty, CType(Me(Me.tableM03.TekiyouKaishiNengetsuColumn),String))
            End Get
            Set
                Me(Me.tableM03.TekiyouKaishiNengetsuColumn) = value
            End Set
        End Property
        Public Property TekiyouKaishiNengetsuDisp() As String
            Get
                Return If(Me.IsNull(Me.tableM03.TekiyouKaishiNengetsuDispColumn), String.Empty, CType(Me(Me.tableM03.TekiyouKaishiNengetsuDispColumn),String))
            End Get
            Set
                Me(Me.tableM03.TekiyouKaishiNengetsuDispColumn) = value
            End Set
        End Property
        Public Property CareerPath() As String
            Get
                Return If(Me.IsNull(Me.tableM03.CareerPathColumn), String.Empty, CType(Me(Me.tableM03.CareerPathColumn),String))
            End Get
            Set
                Me(Me.tableM03.CareerPathColumn) = value
            End Set
        End Property
        Public Property KoufuJyoutai() As String
            Get
                Return If(Me.IsNull(Me.tableM03.KoufuJyoutaiColumn), String.Empty, CType(Me(Me.tableM03.KoufuJyoutaiColumn),String))
            End Get
            Set
                Me(Me.tableM03.KoufuJyoutaiColumn) = value
            End Set
        End Property
        Public Property ShutaruJigyoushoServiceShuruiCode() As String
            Get
                Return If(Me.IsNull(Me.tableM03.ShutaruJigyoushoServiceShuruiCodeColumn), String.Empty, CType(Me(Me.tableM03.ShutaruJigyoushoServiceShuruiCodeColumn),String))
            End Get
            Set
                Me(Me.tableM03.ShutaruJigyoushoServiceShuruiCodeColumn) = value
            End Set
        End Property
        Public Function IsShutaruJigyoushoServiceShuruiCodeNull() As Boolean
            Return Me.IsNull(Me.tableM03.ShutaruJigyoushoServiceShuruiCodeColumn)
        End Function
        Public Property ShutaruJigyoushoServiceShuruiName() As String
            Get
                Return If(Me.IsNull(Me.tableM03.ShutaruJigyoushoServiceShuruiNameColumn), String.Empty, CType(Me(Me.tableM03.ShutaruJigyoushoServiceShuruiNameColumn),String))
            End Get
            Set
                Me(Me.tableM03.ShutaruJigyoushoServiceShuruiNameColumn) = value
            End Set
        End Property
        Public Property ShutaruJigyoushoServiceShuruiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableM03.ShutaruJigyoushoServiceShuruiDispColumn), String.Empty, CType(Me(Me.tableM03.ShutaruJigyoushoServiceShuruiDispColumn),String))
            End Get
            Set
                Me(Me.tableM03.ShutaruJigyoushoServiceShuruiDispColumn) = value
            End Set
        End Property
        Public Property RegisterDate() As String
            Get
                Return If(Me.IsNull(Me.tableM03.RegisterDateColumn), String.Empty, CType(Me(Me.tableM03.RegisterDateColumn),String))
            End Get
            Set
                Me(Me.tableM03.RegisterDateColumn) = value
            End Set
        End Property
        Public Property UpdateDate() As String
            Get
                Return If(Me.IsNull(Me.tableM03.UpdateDateColumn), String.Empty, CType(Me(Me.tableM03.UpdateDateColumn),String))
            End Get
            Set
                Me(Me.tableM03.UpdateDateColumn) = value
            End Set
        End Property
    End Class
End Class
