'''<summary>
'''業務情報（送信履歴・お知らせ・新着情報・通知書類・ログイン管理・コンバートログ）を保持する型付きデータセットです。
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class dstTransaction
    Inherits Global.System.Data.DataSet
    Private tableT01 As T01DataTable
    Private tableT01Info As T01InfoDataTable
    Private tableT02Auth As T02AuthDataTable
    Private tableT02Info As T02InfoDataTable
    Private tableT02Oshirase As T02OshiraseDataTable
    Private tableT02Tanisu As T02TanisuDataTable
    Private tableT03 As T03DataTable
    Private tableT03Info As T03InfoDataTable
    Private tableT03Oshirase As T03OshiraseDataTable
    Private tableT03Tanisu As T03TanisuDataTable
    Private tableT03Version As T03VersionDataTable
    Private tableT04Tsuchi As T04TsuchiDataTable
    Private tableT05 As T05DataTable
    Private tableT06 As T06DataTable
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    Public ReadOnly Property T01() As T01DataTable
        Get
            Return Me.tableT01
        End Get
    End Property
    Public ReadOnly Property T01Info() As T01InfoDataTable
        Get
            Return Me.tableT01Info
        End Get
    End Property
    Public ReadOnly Property T02Auth() As T02AuthDataTable
        Get
            Return Me.tableT02Auth
        End Get
    End Property
    Public ReadOnly Property T02Info() As T02InfoDataTable
        Get
            Return Me.tableT02Info
        End Get
    End Property
    Public ReadOnly Property T02Oshirase() As T02OshiraseDataTable
        Get
            Return Me.tableT02Oshirase
        End Get
    End Property
    Public ReadOnly Property T02Tanisu() As T02TanisuDataTable
        Get
            Return Me.tableT02Tanisu
        End Get
    End Property
    Public ReadOnly Property T03() As T03DataTable
        Get
            Return Me.tableT03
        End Get
    End Property
    Public ReadOnly Property T03Info() As T03InfoDataTable
        Get
            Return Me.tableT03Info
        End Get
    End Property
    Public ReadOnly Property T03Oshirase() As T03OshiraseDataTable
        Get
            Return Me.tableT03Oshirase
        End Get
    End Property
    Public ReadOnly Property T03Tanisu() As T03TanisuDataTable
        Get
            Return Me.tableT03Tanisu
        End Get
    End Property
    Public ReadOnly Property T03Version() As T03VersionDataTable
        Get
            Return Me.tableT03Version
        End Get
    End Property
    Public ReadOnly Property T04Tsuchi() As T04TsuchiDataTable
        Get
            Return Me.tableT04Tsuchi
        End Get
    End Property
    Public ReadOnly Property T05() As T05DataTable
        Get
            Return Me.tableT05
        End Get
    End Property
    Public ReadOnly Property T06() As T06DataTable
        Get
            Return Me.tableT06
        End Get
    End Property
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dstTransaction = CType(MyBase.Clone,dstTransaction)
        cln.InitVars
        Return cln
    End Function
    Friend Sub InitVars()
        Me.tableT01 = CType(MyBase.Tables("T01"),T01DataTable)
        If (Not (Me.tableT01) Is Nothing) Then
            Me.tableT01.InitVars
        End If
        Me.tableT01Info = CType(MyBase.Tables("T01Info"),T01InfoDataTable)
        If (Not (Me.tableT01Info) Is Nothing) Then
            Me.tableT01Info.InitVars
        End If
        Me.tableT02Auth = CType(MyBase.Tables("T02Auth"),T02AuthDataTable)
        If (Not (Me.tableT02Auth) Is Nothing) Then
            Me.tableT02Auth.InitVars
        End If
        Me.tableT02Info = CType(MyBase.Tables("T02Info"),T02InfoDataTable)
        If (Not (Me.tableT02Info) Is Nothing) Then
            Me.tableT02Info.InitVars
        End If
        Me.tableT02Oshirase = CType(MyBase.Tables("T02Oshirase"),T02OshiraseDataTable)
        If (Not (Me.tableT02Oshirase) Is Nothing) Then
            Me.tableT02Oshirase.InitVars
        End If
        Me.tableT02Tanisu = CType(MyBase.Tables("T02Tanisu"),T02TanisuDataTable)
        If (Not (Me.tableT02Tanisu) Is Nothing) Then
            Me.tableT02Tanisu.InitVars
        End If
        Me.tableT03 = CType(MyBase.Tables("T03"),T03DataTable)
        If (Not (Me.tableT03) Is Nothing) Then
            Me.tableT03.InitVars
        End If
        Me.tableT03Info = CType(MyBase.Tables("T03Info"),T03InfoDataTable)
        If (Not (Me.tableT03Info) Is Nothing) Then
            Me.tableT03Info.InitVars
        End If
        Me.tableT03Oshirase = CType(MyBase.Tables("T03Oshirase"),T03OshiraseDataTable)
        If (Not (Me.tableT03Oshirase) Is Nothing) Then
            Me.tableT03Oshirase.InitVars
        End If
        Me.tableT03Tanisu = CType(MyBase.Tables("T03Tanisu"),T03TanisuDataTable)
        If (Not (Me.tableT03Tanisu) Is Nothing) Then
            Me.tableT03Tanisu.InitVars
        End If
        Me.tableT03Version = CType(MyBase.Tables("T03Version"),T03VersionDataTable)
        If (Not (Me.tableT03Version) Is Nothing) Then
            Me.tableT03Version.InitVars
        End If
        Me.tableT04Tsuchi = CType(MyBase.Tables("T04Tsuchi"),T04TsuchiDataTable)
        If (Not (Me.tableT04Tsuchi) Is Nothing) Then
            Me.tableT04Tsuchi.InitVars
        End If
        Me.tableT05 = CType(MyBase.Tables("T05"),T05DataTable)
        If (Not (Me.tableT05) Is Nothing) Then
            Me.tableT05.InitVars
        End If
        Me.tableT06 = CType(MyBase.Tables("T06"),T06DataTable)
        If (Not (Me.tableT06) Is Nothing) Then
            Me.tableT06.InitVars
        End If
    End Sub
    Private Sub InitClass()
        Me.DataSetName = "dstTransaction"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.tableT01 = New T01DataTable()
        MyBase.Tables.Add(Me.tableT01)
        Me.tableT01Info = New T01InfoDataTable()
        MyBase.Tables.Add(Me.tableT01Info)
        Me.tableT02Auth = New T02AuthDataTable()
        MyBase.Tables.Add(Me.tableT02Auth)
        Me.tableT02Info = New T02InfoDataTable()
        MyBase.Tables.Add(Me.tableT02Info)
        Me.tableT02Oshirase = New T02OshiraseDataTable()
        MyBase.Tables.Add(Me.tableT02Oshirase)
        Me.tableT02Tanisu = New T02TanisuDataTable()
        MyBase.Tables.Add(Me.tableT02Tanisu)
        Me.tableT03 = New T03DataTable()
        MyBase.Tables.Add(Me.tableT03)
        Me.tableT03Info = New T03InfoDataTable()
        MyBase.Tables.Add(Me.tableT03Info)
        Me.tableT03Oshirase = New T03OshiraseDataTable()
        MyBase.Tables.Add(Me.tableT03Oshirase)
        Me.tableT03Tanisu = New T03TanisuDataTable()
        MyBase.Tables.Add(Me.tableT03Tanisu)
        Me.tableT03Version = New T03VersionDataTable()
        MyBase.Tables.Add(Me.tableT03Version)
        Me.tableT04Tsuchi = New T04TsuchiDataTable()
        MyBase.Tables.Add(Me.tableT04Tsuchi)
        Me.tableT05 = New T05DataTable()
        MyBase.Tables.Add(Me.tableT05)
        Me.tableT06 = New T06DataTable()
        MyBase.Tables.Add(Me.tableT06)
    End Sub
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T01DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnUserId As Global.System.Data.DataColumn
        Private columnSeikyuNengappi As Global.System.Data.DataColumn
        Private columnSeikyusaki As Global.System.Data.DataColumn
        Private columnSoshinNichiji As Global.System.Data.DataColumn
        Private columnSoshinNichijiDisp As Global.System.Data.DataColumn
        Private columnKoshinNichiji As Global.System.Data.DataColumn
        Private columnTotatsuNo As Global.System.Data.DataColumn
        Private columnSoshinKekka As Global.System.Data.DataColumn
        Private columnSeikyushoMeisaisho As Global.System.Data.DataColumn
        Private columnJissekiKirokuhyo As Global.System.Data.DataColumn
        Private columnJogengakuKanrihyo As Global.System.Data.DataColumn
        Private columnRiyoKeikakuSakuseihi As Global.System.Data.DataColumn
        Private columnSeikyuUketsukeReturnFileName As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T01"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        Public ReadOnly Property SeikyuNengappiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuNengappi
            End Get
        End Property
        Public ReadOnly Property SeikyusakiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyusaki
            End Get
        End Property
        Public ReadOnly Property SoshinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoshinNichiji
            End Get
        End Property
        Public ReadOnly Property SoshinNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoshinNichijiDisp
            End Get
        End Property
        Public ReadOnly Property KoshinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoshinNichiji
            End Get
        End Property
        Public ReadOnly Property TotatsuNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotatsuNo
            End Get
        End Property
        Public ReadOnly Property SoshinKekkaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoshinKekka
            End Get
        End Property
        Public ReadOnly Property SeikyushoMeisaishoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyushoMeisaisho
            End Get
        End Property
        Public ReadOnly Property JissekiKirokuhyoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJissekiKirokuhyo
            End Get
        End Property
        Public ReadOnly Property JogengakuKanrihyoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJogengakuKanrihyo
            End Get
        End Property
        Public ReadOnly Property RiyoKeikakuSakuseihiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRiyoKeikakuSakuseihi
            End Get
        End Property
        Public ReadOnly Property SeikyuUketsukeReturnFileNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuUketsukeReturnFileName
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T01Row
            Get
                Return CType(Me.Rows(index),T01Row)
            End Get
        End Property
        Public Overloads Sub AddT01Row(ByVal row As T01Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T01DataTable = CType(MyBase.Clone,T01DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T01DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnSeikyuNengappi = MyBase.Columns("SeikyuNengappi")
            Me.columnSeikyusaki = MyBase.Columns("Seikyusaki")
            Me.columnSoshinNichiji = MyBase.Columns("SoshinNichiji")
            Me.columnSoshinNichijiDisp = MyBase.Columns("SoshinNichijiDisp")
            Me.columnKoshinNichiji = MyBase.Columns("KoshinNichiji")
            Me.columnTotatsuNo = MyBase.Columns("TotatsuNo")
            Me.columnSoshinKekka = MyBase.Columns("SoshinKekka")
            Me.columnSeikyushoMeisaisho = MyBase.Columns("SeikyushoMeisaisho")
            Me.columnJissekiKirokuhyo = MyBase.Columns("JissekiKirokuhyo")
            Me.columnJogengakuKanrihyo = MyBase.Columns("JogengakuKanrihyo")
            Me.columnRiyoKeikakuSakuseihi = MyBase.Columns("RiyoKeikakuSakuseihi")
            Me.columnSeikyuUketsukeReturnFileName = MyBase.Columns("SeikyuUketsukeReturnFileName")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnSeikyuNengappi = New Global.System.Data.DataColumn("SeikyuNengappi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuNengappi)
            Me.columnSeikyusaki = New Global.System.Data.DataColumn("Seikyusaki", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyusaki)
            Me.columnSoshinNichiji = New Global.System.Data.DataColumn("SoshinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSoshinNichiji)
            Me.columnSoshinNichijiDisp = New Global.System.Data.DataColumn("SoshinNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSoshinNichijiDisp)
            Me.columnKoshinNichiji = New Global.System.Data.DataColumn("KoshinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoshinNichiji)
            Me.columnTotatsuNo = New Global.System.Data.DataColumn("TotatsuNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotatsuNo)
            Me.columnSoshinKekka = New Global.System.Data.DataColumn("SoshinKekka", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSoshinKekka)
            Me.columnSeikyushoMeisaisho = New Global.System.Data.DataColumn("SeikyushoMeisaisho", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyushoMeisaisho)
            Me.columnJissekiKirokuhyo = New Global.System.Data.DataColumn("JissekiKirokuhyo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJissekiKirokuhyo)
            Me.columnJogengakuKanrihyo = New Global.System.Data.DataColumn("JogengakuKanrihyo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJogengakuKanrihyo)
            Me.columnRiyoKeikakuSakuseihi = New Global.System.Data.DataColumn("RiyoKeikakuSakuseihi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRiyoKeikakuSakuseihi)
            Me.columnSeikyuUketsukeReturnFileName = New Global.System.Data.DataColumn("SeikyuUketsukeReturnFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuUketsukeReturnFileName)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnUserId.Caption = "ユーザID"
            Me.columnSeikyuNengappi.Caption = "請求年月日"
            Me.columnSeikyusaki.Caption = "請求先"
            Me.columnSoshinNichiji.Caption = "送信日時"
            Me.columnSoshinNichijiDisp.Caption = "送信日時表示"
            Me.columnKoshinNichiji.Caption = "更新日時"
            Me.columnTotatsuNo.Caption = "到達番号"
            Me.columnSoshinKekka.Caption = "送信結果"
            Me.columnSeikyushoMeisaisho.Caption = "請求書明細書"
            Me.columnJissekiKirokuhyo.Caption = "実績記録票"
            Me.columnJogengakuKanrihyo.Caption = "上限額管理票"
            Me.columnRiyoKeikakuSakuseihi.Caption = "利用計画作成費"
            Me.columnSeikyuUketsukeReturnFileName.Caption = "請求受付返却ファイル名"
        End Sub
        Public Function NewT01Row() As T01Row
            Return CType(Me.NewRow,T01Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T01Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T01Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T01Row
        Inherits Global.System.Data.DataRow
        Private tableT01 As T01DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT01 = CType(Me.Table,T01DataTable)
        End Sub
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableT01.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableT01.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableT01.JigyoshoNoColumn) = value
            End Set
        End Property
        Public Property UserId() As String
            Get
                Return If(Me.IsNull(Me.tableT01.UserIdColumn), String.Empty, CType(Me(Me.tableT01.UserIdColumn),String))
            End Get
            Set
                Me(Me.tableT01.UserIdColumn) = value
            End Set
        End Property
        Public Property SeikyuNengappi() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SeikyuNengappiColumn), String.Empty, CType(Me(Me.tableT01.SeikyuNengappiColumn),String))
            End Get
            Set
                Me(Me.tableT01.SeikyuNengappiColumn) = value
            End Set
        End Property
        Public Property Seikyusaki() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SeikyusakiColumn), String.Empty, CType(Me(Me.tableT01.SeikyusakiColumn),String))
            End Get
            Set
                Me(Me.tableT01.SeikyusakiColumn) = value
            End Set
        End Property
        Public Property SoshinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SoshinNichijiColumn), String.Empty, CType(Me(Me.tableT01.SoshinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT01.SoshinNichijiColumn) = value
            End Set
        End Property
        Public Property SoshinNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SoshinNichijiDispColumn), String.Empty, CType(Me(Me.tableT01.SoshinNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT01.SoshinNichijiDispColumn) = value
            End Set
        End Property
        Public Property KoshinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT01.KoshinNichijiColumn), String.Empty, CType(Me(Me.tableT01.KoshinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT01.KoshinNichijiColumn) = value
            End Set
        End Property
        Public Property TotatsuNo() As String
            Get
                Return If(Me.IsNull(Me.tableT01.TotatsuNoColumn), String.Empty, CType(Me(Me.tableT01.TotatsuNoColumn),String))
            End Get
            Set
                Me(Me.tableT01.TotatsuNoColumn) = value
            End Set
        End Property
        Public Function IsTotatsuNoNull() As Boolean
            Return Me.IsNull(Me.tableT01.TotatsuNoColumn)
        End Function
        Public Property SoshinKekka() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SoshinKekkaColumn), String.Empty, CType(Me(Me.tableT01.SoshinKekkaColumn),String))
            End Get
            Set
                Me(Me.tableT01.SoshinKekkaColumn) = value
            End Set
        End Property
        Public Property SeikyushoMeisaisho() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SeikyushoMeisaishoColumn), String.Empty, CType(Me(Me.tableT01.SeikyushoMeisaishoColumn),String))
            End Get
            Set
                Me(Me.tableT01.SeikyushoMeisaishoColumn) = value
            End Set
        End Property
        Public Property JissekiKirokuhyo() As String
            Get
                Return If(Me.IsNull(Me.tableT01.JissekiKirokuhyoColumn), String.Empty, CType(Me(Me.tableT01.JissekiKirokuhyoColumn),String))
            End Get
            Set
                Me(Me.tableT01.JissekiKirokuhyoColumn) = value
            End Set
        End Property
        Public Property JogengakuKanrihyo() As String
            Get
                Return If(Me.IsNull(Me.tableT01.JogengakuKanrihyoColumn), String.Empty, CType(Me(Me.tableT01.JogengakuKanrihyoColumn),String))
            End Get
            Set
                Me(Me.tableT01.JogengakuKanrihyoColumn) = value
            End Set
        End Property
        Public Property RiyoKeikakuSakuseihi() As String
            Get
                Return If(Me.IsNull(Me.tableT01.RiyoKeikakuSakuseihiColumn), String.Empty, CType(Me(Me.tableT01.RiyoKeikakuSakuseihiColumn),String))
            End Get
            Set
                Me(Me.tableT01.RiyoKeikakuSakuseihiColumn) = value
            End Set
        End Property
        Public Property SeikyuUketsukeReturnFileName() As String
            Get
                Return If(Me.IsNull(Me.tableT01.SeikyuUketsukeReturnFileNameColumn), String.Empty, CType(Me(Me.tableT01.SeikyuUketsukeReturnFileNameColumn),String))
            End Get
            Set
                Me(Me.tableT01.SeikyuUketsukeReturnFileNameColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T01InfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnSeikyuNengetsu As Global.System.Data.DataColumn
        Private columnSeikyusakiCode As Global.System.Data.DataColumn
        Private columnSeikyusakiName As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichiji As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichijiDisp As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T01Info"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property SeikyuNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuNengetsu
            End Get
        End Property
        Public ReadOnly Property SeikyusakiCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyusakiCode
            End Get
        End Property
        Public ReadOnly Property SeikyusakiNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyusakiName
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichiji
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichijiDisp
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T01InfoRow
            Get
                Return CType(Me.Rows(index),T01InfoRow)
            End Get
        End Property
        Public Overloads Sub AddT01InfoRow(ByVal row As T01InfoRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T01InfoDataTable = CType(MyBase.Clone,T01InfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T01InfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnSeikyuNengetsu = MyBase.Columns("SeikyuNengetsu")
            Me.columnSeikyusakiCode = MyBase.Columns("SeikyusakiCode")
            Me.columnSeikyusakiName = MyBase.Columns("SeikyusakiName")
            Me.columnSaishuShutokuNichiji = MyBase.Columns("SaishuShutokuNichiji")
            Me.columnSaishuShutokuNichijiDisp = MyBase.Columns("SaishuShutokuNichijiDisp")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnSeikyuNengetsu = New Global.System.Data.DataColumn("SeikyuNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuNengetsu)
            Me.columnSeikyusakiCode = New Global.System.Data.DataColumn("SeikyusakiCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyusakiCode)
            Me.columnSeikyusakiName = New Global.System.Data.DataColumn("SeikyusakiName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyusakiName)
            Me.columnSaishuShutokuNichiji = New Global.System.Data.DataColumn("SaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichiji)
            Me.columnSaishuShutokuNichijiDisp = New Global.System.Data.DataColumn("SaishuShutokuNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichijiDisp)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnSeikyuNengetsu.Caption = "請求年月"
            Me.columnSeikyusakiCode.Caption = "請求先コード"
            Me.columnSeikyusakiName.Caption = "請求先名称"
            Me.columnSaishuShutokuNichiji.Caption = "最終取得日時"
            Me.columnSaishuShutokuNichijiDisp.Caption = "最終取得日時表示"
        End Sub
        Public Function NewT01InfoRow() As T01InfoRow
            Return CType(Me.NewRow,T01InfoRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T01InfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T01InfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T01InfoRow
        Inherits Global.System.Data.DataRow
        Private tableT01Info As T01InfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT01Info = CType(Me.Table,T01InfoDataTable)
        End Sub
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableT01Info.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.JigyoshoNoColumn) = value
            End Set
        End Property
        Public Property SeikyuNengetsu() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.SeikyuNengetsuColumn), String.Empty, CType(Me(Me.tableT01Info.SeikyuNengetsuColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.SeikyuNengetsuColumn) = value
            End Set
        End Property
        Public Property SeikyusakiCode() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.SeikyusakiCodeColumn), String.Empty, CType(Me(Me.tableT01Info.SeikyusakiCodeColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.SeikyusakiCodeColumn) = value
            End Set
        End Property
        Public Property SeikyusakiName() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.SeikyusakiNameColumn), String.Empty, CType(Me(Me.tableT01Info.SeikyusakiNameColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.SeikyusakiNameColumn) = value
            End Set
        End Property
        Public Property SaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.SaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT01Info.SaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.SaishuShutokuNichijiColumn) = value
            End Set
        End Property
        Public Property SaishuShutokuNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT01Info.SaishuShutokuNichijiDispColumn), String.Empty, CType(Me(Me.tableT01Info.SaishuShutokuNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT01Info.SaishuShutokuNichijiDispColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T02AuthDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserId As Global.System.Data.DataColumn
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnRegisterDate As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T02Auth"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property RegisterDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegisterDate
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T02AuthRow
            Get
                Return CType(Me.Rows(index),T02AuthRow)
            End Get
        End Property
        Public Overloads Sub AddT02AuthRow(ByVal row As T02AuthRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T02AuthDataTable = CType(MyBase.Clone,T02AuthDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T02AuthDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnRegisterDate = MyBase.Columns("RegisterDate")
        End Sub
        Private Sub InitClass()
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnRegisterDate = New Global.System.Data.DataColumn("RegisterDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegisterDate)
            Me.columnUserId.Caption = "ユーザID"
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnRegisterDate.Caption = "登録日時"
        End Sub
        Public Function NewT02AuthRow() As T02AuthRow
            Return CType(Me.NewRow,T02AuthRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T02AuthRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T02AuthRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T02AuthRow
        Inherits Global.System.Data.DataRow
        Private tableT02Auth As T02AuthDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT02Auth = CType(Me.Table,T02AuthDataTable)
        End Sub
        Public Property UserId() As String
            Get
                Return If(Me.IsNull(Me.tableT02Auth.UserIdColumn), String.Empty, CType(Me(Me.tableT02Auth.UserIdColumn),String))
            End Get
            Set
                Me(Me.tableT02Auth.UserIdColumn) = value
            End Set
        End Property
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableT02Auth.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableT02Auth.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableT02Auth.JigyoshoNoColumn) = value
            End Set
        End Property
        Public Property RegisterDate() As String
            Get
                Return If(Me.IsNull(Me.tableT02Auth.RegisterDateColumn), String.Empty, CType(Me(Me.tableT02Auth.RegisterDateColumn),String))
            End Get
            Set
                Me(Me.tableT02Auth.RegisterDateColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T02InfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserId As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichiji As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T02Info"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichiji
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T02InfoRow
            Get
                Return CType(Me.Rows(index),T02InfoRow)
            End Get
        End Property
        Public Overloads Sub AddT02InfoRow(ByVal row As T02InfoRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T02InfoDataTable = CType(MyBase.Clone,T02InfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T02InfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnSaishuShutokuNichiji = MyBase.Columns("SaishuShutokuNichiji")
        End Sub
        Private Sub InitClass()
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnSaishuShutokuNichiji = New Global.System.Data.DataColumn("SaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichiji)
            Me.columnUserId.Caption = "ユーザID"
            Me.columnSaishuShutokuNichiji.Caption = "最終取得日時"
        End Sub
        Public Function NewT02InfoRow() As T02InfoRow
            Return CType(Me.NewRow,T02InfoRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T02InfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T02InfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T02InfoRow
        Inherits Global.System.Data.DataRow
        Private tableT02Info As T02InfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT02Info = CType(Me.Table,T02InfoDataTable)
        End Sub
        Public Property UserId() As String
            Get
                Return If(Me.IsNull(Me.tableT02Info.UserIdColumn), String.Empty, CType(Me(Me.tableT02Info.UserIdColumn),String))
            End Get
            Set
                Me(Me.tableT02Info.UserIdColumn) = value
            End Set
        End Property
        Public Property SaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT02Info.SaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT02Info.SaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT02Info.SaishuShutokuNichijiColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T02OshiraseDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnOshiraseBangou As Global.System.Data.DataColumn
        Private columnOshiraseShikibetsuKubun As Global.System.Data.DataColumn
        Private columnOshiraseCategoryCode As Global.System.Data.DataColumn
        Private columnOshiraseCategoryMei As Global.System.Data.DataColumn
        Private columnOshiraseCategoryMeiDetail As Global.System.Data.DataColumn
        Private columnOshiraseSubCategoryMei As Global.System.Data.DataColumn
        Private columnTitle As Global.System.Data.DataColumn
        Private columnOshiraseNaiyou As Global.System.Data.DataColumn
        Private columnTeijiKaishibi As Global.System.Data.DataColumn
        Private columnTeijiShuuryoubi As Global.System.Data.DataColumn
        Private columnTeijiShuuryoubiDisp As Global.System.Data.DataColumn
        Private columnKoushinNichiji As Global.System.Data.DataColumn
        Private columnKoushinNichijiDisp As Global.System.Data.DataColumn
        Private columnJitsuKoushinNichiji As Global.System.Data.DataColumn
        Private columnKoushinUserCode As Global.System.Data.DataColumn
        Private columnKidokuFlag As Global.System.Data.DataColumn
        Private columnKidokuFlagForFilter As Global.System.Data.DataColumn
        Private columnKidokuJohoSoshinzumiFlag As Global.System.Data.DataColumn
        Private columnSagyouIraiFlag As Global.System.Data.DataColumn
        Private columnShinchakuJouhouFlag As Global.System.Data.DataColumn
        Private columnTenpuFileMei1 As Global.System.Data.DataColumn
        Private columnTenpuFileMei2 As Global.System.Data.DataColumn
        Private columnTenpuFileMei3 As Global.System.Data.DataColumn
        Private columnTenpuFileMei4 As Global.System.Data.DataColumn
        Private columnTenpuFileMei5 As Global.System.Data.DataColumn
        Private columnTenpuFileSize1 As Global.System.Data.DataColumn
        Private columnTenpuFileSize2 As Global.System.Data.DataColumn
        Private columnTenpuFileSize3 As Global.System.Data.DataColumn
        Private columnTenpuFileSize4 As Global.System.Data.DataColumn
        Private columnTenpuFileSize5 As Global.System.Data.DataColumn
        Private columnTenpuFileSize1Disp As Global.System.Data.DataColumn
        Private columnTenpuFileSize2Disp As Global.System.Data.DataColumn
        Private columnTenpuFileSize3Disp As Global.System.Data.DataColumn
        Private columnTenpuFileSize4Disp As Global.System.Data.DataColumn
        Private columnTenpuFileSize5Disp As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T02Oshirase"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property OshiraseBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseBangou
            End Get
        End Property
        Public ReadOnly Property OshiraseShikibetsuKubunColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseShikibetsuKubun
            End Get
        End Property
        Public ReadOnly Property OshiraseCategoryCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseCategoryCode
            End Get
        End Property
        Public ReadOnly Property OshiraseCategoryMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseCategoryMei
            End Get
        End Property
        Public ReadOnly Property OshiraseCategoryMeiDetailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseCategoryMeiDetail
            End Get
        End Property
        Public ReadOnly Property OshiraseSubCategoryMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseSubCategoryMei
            End Get
        End Property
        Public ReadOnly Property TitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTitle
            End Get
        End Property
        Public ReadOnly Property OshiraseNaiyouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOshiraseNaiyou
            End Get
        End Property
        Public ReadOnly Property TeijiKaishibiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeijiKaishibi
            End Get
        End Property
        Public ReadOnly Property TeijiShuuryoubiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeijiShuuryoubi
            End Get
        End Property
        Public ReadOnly Property TeijiShuuryoubiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTeijiShuuryoubiDisp
            End Get
        End Property
        Public ReadOnly Property KoushinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoushinNichiji
            End Get
        End Property
        Public ReadOnly Property KoushinNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoushinNichijiDisp
            End Get
        End Property
        Public ReadOnly Property JitsuKoushinNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJitsuKoushinNichiji
            End Get
        End Property
        Public ReadOnly Property KoushinUserCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKoushinUserCode
            End Get
        End Property
        Public ReadOnly Property KidokuFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKidokuFlag
            End Get
        End Property
        Public ReadOnly Property KidokuFlagForFilterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKidokuFlagForFilter
            End Get
        End Property
        Public ReadOnly Property KidokuJohoSoshinzumiFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKidokuJohoSoshinzumiFlag
            End Get
        End Property
        Public ReadOnly Property SagyouIraiFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSagyouIraiFlag
            End Get
        End Property
        Public ReadOnly Property ShinchakuJouhouFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuJouhouFlag
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei1
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei2
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei3
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei4
            End Get
        End Property
        Public ReadOnly Property TenpuFileMei5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileMei5
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize1
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize2
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize3
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize4
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize5
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize1DispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize1Disp
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize2DispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize2Disp
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize3DispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize3Disp
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize4DispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize4Disp
            End Get
        End Property
        Public ReadOnly Property TenpuFileSize5DispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTenpuFileSize5Disp
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T02OshiraseRow
            Get
                Return CType(Me.Rows(index),T02OshiraseRow)
            End Get
        End Property
        Public Overloads Sub AddT02OshiraseRow(ByVal row As T02OshiraseRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T02OshiraseDataTable = CType(MyBase.Clone,T02OshiraseDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T02OshiraseDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnOshiraseBangou = MyBase.Columns("OshiraseBangou")
            Me.columnOshiraseShikibetsuKubun = MyBase.Columns("OshiraseShikibetsuKubun")
            Me.columnOshiraseCategoryCode = MyBase.Columns("OshiraseCategoryCode")
            Me.columnOshiraseCategoryMei = MyBase.Columns("OshiraseCategoryMei")
            Me.columnOshiraseCategoryMeiDetail = MyBase.Columns("OshiraseCategoryMeiDetail")
            Me.columnOshiraseSubCategoryMei = MyBase.Columns("OshiraseSubCategoryMei")
            Me.columnTitle = MyBase.Columns("Title")
            Me.columnOshiraseNaiyou = MyBase.Columns("OshiraseNaiyou")
            Me.columnTeijiKaishibi = MyBase.Columns("TeijiKaishibi")
            Me.columnTeijiShuuryoubi = MyBase.Columns("TeijiShuuryoubi")
            Me.columnTeijiShuuryoubiDisp = MyBase.Columns("TeijiShuuryoubiDisp")
            Me.columnKoushinNichiji = MyBase.Columns("KoushinNichiji")
            Me.columnKoushinNichijiDisp = MyBase.Columns("KoushinNichijiDisp")
            Me.columnJitsuKoushinNichiji = MyBase.Columns("JitsuKoushinNichiji")
            Me.columnKoushinUserCode = MyBase.Columns("KoushinUserCode")
            Me.columnKidokuFlag = MyBase.Columns("KidokuFlag")
            Me.columnKidokuFlagForFilter = MyBase.Columns("KidokuFlagForFilter")
            Me.columnKidokuJohoSoshinzumiFlag = MyBase.Columns("KidokuJohoSoshinzumiFlag")
            Me.columnSagyouIraiFlag = MyBase.Columns("SagyouIraiFlag")
            Me.columnShinchakuJouhouFlag = MyBase.Columns("ShinchakuJouhouFlag")
            Me.columnTenpuFileMei1 = MyBase.Columns("TenpuFileMei1")
            Me.columnTenpuFileMei2 = MyBase.Columns("TenpuFileMei2")
            Me.columnTenpuFileMei3 = MyBase.Columns("TenpuFileMei3")
            Me.columnTenpuFileMei4 = MyBase.Columns("TenpuFileMei4")
            Me.columnTenpuFileMei5 = MyBase.Columns("TenpuFileMei5")
            Me.columnTenpuFileSize1 = MyBase.Columns("TenpuFileSize1")
            Me.columnTenpuFileSize2 = MyBase.Columns("TenpuFileSize2")
            Me.columnTenpuFileSize3 = MyBase.Columns("TenpuFileSize3")
            Me.columnTenpuFileSize4 = MyBase.Columns("TenpuFileSize4")
            Me.columnTenpuFileSize5 = MyBase.Columns("TenpuFileSize5")
            Me.columnTenpuFileSize1Disp = MyBase.Columns("TenpuFileSize1Disp")
            Me.columnTenpuFileSize2Disp = MyBase.Columns("TenpuFileSize2Disp")
            Me.columnTenpuFileSize3Disp = MyBase.Columns("TenpuFileSize3Disp")
            Me.columnTenpuFileSize4Disp = MyBase.Columns("TenpuFileSize4Disp")
            Me.columnTenpuFileSize5Disp = MyBase.Columns("TenpuFileSize5Disp")
        End Sub
        Private Sub InitClass()
            Me.columnOshiraseBangou = New Global.System.Data.DataColumn("OshiraseBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseBangou)
            Me.columnOshiraseShikibetsuKubun = New Global.System.Data.DataColumn("OshiraseShikibetsuKubun", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseShikibetsuKubun)
            Me.columnOshiraseCategoryCode = New Global.System.Data.DataColumn("OshiraseCategoryCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseCategoryCode)
            Me.columnOshiraseCategoryMei = New Global.System.Data.DataColumn("OshiraseCategoryMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseCategoryMei)
            Me.columnOshiraseCategoryMeiDetail = New Global.System.Data.DataColumn("OshiraseCategoryMeiDetail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseCategoryMeiDetail)
            Me.columnOshiraseSubCategoryMei = New Global.System.Data.DataColumn("OshiraseSubCategoryMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseSubCategoryMei)
            Me.columnTitle = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.columnOshiraseNaiyou = New Global.System.Data.DataColumn("OshiraseNaiyou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOshiraseNaiyou)
            Me.columnTeijiKaishibi = New Global.System.Data.DataColumn("TeijiKaishibi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeijiKaishibi)
            Me.columnTeijiShuuryoubi = New Global.System.Data.DataColumn("TeijiShuuryoubi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeijiShuuryoubi)
            Me.columnTeijiShuuryoubiDisp = New Global.System.Data.DataColumn("TeijiShuuryoubiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTeijiShuuryoubiDisp)
            Me.columnKoushinNichiji = New Global.System.Data.DataColumn("KoushinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoushinNichiji)
            Me.columnKoushinNichijiDisp = New Global.System.Data.DataColumn("KoushinNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoushinNichijiDisp)
            Me.columnJitsuKoushinNichiji = New Global.System.Data.DataColumn("JitsuKoushinNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJitsuKoushinNichiji)
            Me.columnKoushinUserCode = New Global.System.Data.DataColumn("KoushinUserCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKoushinUserCode)
            Me.columnKidokuFlag = New Global.System.Data.DataColumn("KidokuFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKidokuFlag)
            Me.columnKidokuFlagForFilter = New Global.System.Data.DataColumn("KidokuFlagForFilter", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKidokuFlagForFilter)
            Me.columnKidokuJohoSoshinzumiFlag = New Global.System.Data.DataColumn("KidokuJohoSoshinzumiFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKidokuJohoSoshinzumiFlag)
            Me.columnSagyouIraiFlag = New Global.System.Data.DataColumn("SagyouIraiFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSagyouIraiFlag)
            Me.columnShinchakuJouhouFlag = New Global.System.Data.DataColumn("ShinchakuJouhouFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuJouhouFlag)
            Me.columnTenpuFileMei1 = New Global.System.Data.DataColumn("TenpuFileMei1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei1)
            Me.columnTenpuFileMei2 = New Global.System.Data.DataColumn("TenpuFileMei2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei2)
            Me.columnTenpuFileMei3 = New Global.System.Data.DataColumn("TenpuFileMei3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei3)
            Me.columnTenpuFileMei4 = New Global.System.Data.DataColumn("TenpuFileMei4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei4)
            Me.columnTenpuFileMei5 = New Global.System.Data.DataColumn("TenpuFileMei5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileMei5)
            Me.columnTenpuFileSize1 = New Global.System.Data.DataColumn("TenpuFileSize1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize1)
            Me.columnTenpuFileSize2 = New Global.System.Data.DataColumn("TenpuFileSize2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize2)
            Me.columnTenpuFileSize3 = New Global.System.Data.DataColumn("TenpuFileSize3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize3)
            Me.columnTenpuFileSize4 = New Global.System.Data.DataColumn("TenpuFileSize4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize4)
            Me.columnTenpuFileSize5 = New Global.System.Data.DataColumn("TenpuFileSize5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize5)
            Me.columnTenpuFileSize1Disp = New Global.System.Data.DataColumn("TenpuFileSize1Disp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize1Disp)
            Me.columnTenpuFileSize2Disp = New Global.System.Data.DataColumn("TenpuFileSize2Disp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize2Disp)
            Me.columnTenpuFileSize3Disp = New Global.System.Data.DataColumn("TenpuFileSize3Disp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize3Disp)
            Me.columnTenpuFileSize4Disp = New Global.System.Data.DataColumn("TenpuFileSize4Disp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize4Disp)
            Me.columnTenpuFileSize5Disp = New Global.System.Data.DataColumn("TenpuFileSize5Disp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTenpuFileSize5Disp)
            Me.columnOshiraseBangou.Caption = "お知らせ番号"
            Me.columnOshiraseShikibetsuKubun.Caption = "お知らせ識別区分"
            Me.columnOshiraseCategoryCode.Caption = "お知らせカテゴリコード"
            Me.columnOshiraseCategoryMei.Caption = "お知らせカテゴリ名"
            Me.columnOshiraseCategoryMeiDetail.Caption = "お知らせカテゴリ名詳細"
            Me.columnOshiraseSubCategoryMei.Caption = "お知らせサブカテゴリ名"
            Me.columnTitle.Caption = "タイトル"
            Me.columnOshiraseNaiyou.Caption = "お知らせ内容"
            Me.columnTeijiKaishibi.Caption = "提示開始日"
            Me.columnTeijiShuuryoubi.Caption = "提示終了日"
            Me.columnTeijiShuuryoubiDisp.Caption = "提示終了日表示"
            Me.columnKoushinNichiji.Caption = "更新日時"
            Me.columnKoushinNichijiDisp.Caption = "更新日時表示"
            Me.columnJitsuKoushinNichiji.Caption = "実更新日時"
            Me.columnKoushinUserCode.Caption = "更新者コード"
            Me.columnKidokuFlag.Caption = "既読フラグ"
            Me.columnKidokuFlagForFilter.Caption = "既読フラグ絞込用"
            Me.columnKidokuJohoSoshinzumiFlag.Caption = "既読情報送信済フラグ"
            Me.columnSagyouIraiFlag.Caption = "作業依頼フラグ"
            Me.columnShinchakuJouhouFlag.Caption = "新着情報フラグ"
            Me.columnTenpuFileMei1.Caption = "添付ファイル名1"
            Me.columnTenpuFileMei2.Caption = "添付ファイル名2"
            Me.columnTenpuFileMei3.Caption = "添付ファイル名3"
            Me.columnTenpuFileMei4.Caption = "添付ファイル名4"
            Me.columnTenpuFileMei5.Caption = "添付ファイル名5"
            Me.columnTenpuFileSize1.Caption = "添付ファイルサイズ1"
            Me.columnTenpuFileSize2.Caption = "添付ファイルサイズ2"
            Me.columnTenpuFileSize3.Caption = "添付ファイルサイズ3"
            Me.columnTenpuFileSize4.Caption = "添付ファイルサイズ4"
            Me.columnTenpuFileSize5.Caption = "添付ファイルサイズ5"
            Me.columnTenpuFileSize1Disp.Caption = "添付ファイルサイズ1表示"
            Me.columnTenpuFileSize2Disp.Caption = "添付ファイルサイズ2表示"
            Me.columnTenpuFileSize3Disp.Caption = "添付ファイルサイズ3表示"
            Me.columnTenpuFileSize4Disp.Caption = "添付ファイルサイズ4表示"
            Me.columnTenpuFileSize5Disp.Caption = "添付ファイルサイズ5表示"
        End Sub
        Public Function NewT02OshiraseRow() As T02OshiraseRow
            Return CType(Me.NewRow,T02OshiraseRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T02OshiraseRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T02OshiraseRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T02OshiraseRow
        Inherits Global.System.Data.DataRow
        Private tableT02Oshirase As T02OshiraseDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT02Oshirase = CType(Me.Table,T02OshiraseDataTable)
        End Sub
        Public Property OshiraseBangou() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseBangouColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseBangouColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseBangouColumn) = value
            End Set
        End Property
        Public Property OshiraseShikibetsuKubun() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseShikibetsuKubunColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseShikibetsuKubunColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseShikibetsuKubunColumn) = value
            End Set
        End Property
        Public Property OshiraseCategoryCode() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseCategoryCodeColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseCategoryCodeColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseCategoryCodeColumn) = value
            End Set
        End Property
        Public Property OshiraseCategoryMei() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseCategoryMeiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseCategoryMeiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseCategoryMeiColumn) = value
            End Set
        End Property
        Public Property OshiraseCategoryMeiDetail() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseCategoryMeiDetailColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseCategoryMeiDetailColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseCategoryMeiDetailColumn) = value
            End Set
        End Property
        Public Property OshiraseSubCategoryMei() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseSubCategoryMeiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseSubCategoryMeiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseSubCategoryMeiColumn) = value
            End Set
        End Property
        Public Property Title() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TitleColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TitleColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TitleColumn) = value
            End Set
        End Property
        Public Property OshiraseNaiyou() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.OshiraseNaiyouColumn), String.Empty, CType(Me(Me.tableT02Oshirase.OshiraseNaiyouColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.OshiraseNaiyouColumn) = value
            End Set
        End Property
        Public Property TeijiKaishibi() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TeijiKaishibiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TeijiKaishibiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TeijiKaishibiColumn) = value
            End Set
        End Property
        Public Property TeijiShuuryoubi() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TeijiShuuryoubiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TeijiShuuryoubiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TeijiShuuryoubiColumn) = value
            End Set
        End Property
        Public Property TeijiShuuryoubiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TeijiShuuryoubiDispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TeijiShuuryoubiDispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TeijiShuuryoubiDispColumn) = value
            End Set
        End Property
        Public Property KoushinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KoushinNichijiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KoushinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KoushinNichijiColumn) = value
            End Set
        End Property
        Public Property KoushinNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KoushinNichijiDispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KoushinNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KoushinNichijiDispColumn) = value
            End Set
        End Property
        Public Property JitsuKoushinNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.JitsuKoushinNichijiColumn), String.Empty, CType(Me(Me.tableT02Oshirase.JitsuKoushinNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.JitsuKoushinNichijiColumn) = value
            End Set
        End Property
        Public Property KoushinUserCode() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KoushinUserCodeColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KoushinUserCodeColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KoushinUserCodeColumn) = value
            End Set
        End Property
        Public Property KidokuFlag() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KidokuFlagColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KidokuFlagColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KidokuFlagColumn) = value
            End Set
        End Property
        Public Function IsKidokuFlagNull() As Boolean
            Return Me.IsNull(Me.tableT02Oshirase.KidokuFlagColumn)
        End Function
        Public Property KidokuFlagForFilter() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KidokuFlagForFilterColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KidokuFlagForFilterColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KidokuFlagForFilterColumn) = value
            End Set
        End Property
        Public Property KidokuJohoSoshinzumiFlag() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.KidokuJohoSoshinzumiFlagColumn), String.Empty, CType(Me(Me.tableT02Oshirase.KidokuJohoSoshinzumiFlagColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.KidokuJohoSoshinzumiFlagColumn) = value
            End Set
        End Property
        Public Property SagyouIraiFlag() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.SagyouIraiFlagColumn), String.Empty, CType(Me(Me.tableT02Oshirase.SagyouIraiFlagColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.SagyouIraiFlagColumn) = value
            End Set
        End Property
        Public Property ShinchakuJouhouFlag() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.ShinchakuJouhouFlagColumn), String.Empty, CType(Me(Me.tableT02Oshirase.ShinchakuJouhouFlagColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.ShinchakuJouhouFlagColumn) = value
            End Set
        End Property
        Public Property TenpuFileMei1() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileMei1Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileMei1Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileMei1Column) = value
            End Set
        End Property
        Public Property TenpuFileMei2() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileMei2Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileMei2Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileMei2Column) = value
            End Set
        End Property
        Public Property TenpuFileMei3() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileMei3Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileMei3Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileMei3Column) = value
            End Set
        End Property
        Public Property TenpuFileMei4() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileMei4Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileMei4Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileMei4Column) = value
            End Set
        End Property
        Public Property TenpuFileMei5() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileMei5Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileMei5Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileMei5Column) = value
            End Set
        End Property
        Public Property TenpuFileSize1() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize1Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize1Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize1Column) = value
            End Set
        End Property
        Public Property TenpuFileSize2() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize2Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize2Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize2Column) = value
            End Set
        End Property
        Public Property TenpuFileSize3() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize3Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize3Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize3Column) = value
            End Set
        End Property
        Public Property TenpuFileSize4() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize4Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize4Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize4Column) = value
            End Set
        End Property
        Public Property TenpuFileSize5() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize5Column), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize5Column),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize5Column) = value
            End Set
        End Property
        Public Property TenpuFileSize1Disp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize1DispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize1DispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize1DispColumn) = value
            End Set
        End Property
        Public Property TenpuFileSize2Disp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize2DispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize2DispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize2DispColumn) = value
            End Set
        End Property
        Public Property TenpuFileSize3Disp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize3DispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize3DispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize3DispColumn) = value
            End Set
        End Property
        Public Property TenpuFileSize4Disp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize4DispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize4DispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize4DispColumn) = value
            End Set
        End Property
        Public Property TenpuFileSize5Disp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Oshirase.TenpuFileSize5DispColumn), String.Empty, CType(Me(Me.tableT02Oshirase.TenpuFileSize5DispColumn),String))
            End Get
            Set
                Me(Me.tableT02Oshirase.TenpuFileSize5DispColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T02TanisuDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnShichousonBangou As Global.System.Data.DataColumn
        Private columnShichousonMei As Global.System.Data.DataColumn
        Private columnTodofukenMei As Global.System.Data.DataColumn
        Private columnVersion As Global.System.Data.DataColumn
        Private columnFileSize As Global.System.Data.DataColumn
        Private columnFileSizeDisp As Global.System.Data.DataColumn
        Private columnMasterKoushinNengappi As Global.System.Data.DataColumn
        Private columnMasterKoushinNengappiDisp As Global.System.Data.DataColumn
        Private columnSaishin As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T02Tanisu"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ShichousonBangouColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichousonBangou
            End Get
        End Property
        Public ReadOnly Property ShichousonMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShichousonMei
            End Get
        End Property
        Public ReadOnly Property TodofukenMeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTodofukenMei
            End Get
        End Property
        Public ReadOnly Property VersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersion
            End Get
        End Property
        Public ReadOnly Property FileSizeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFileSize
            End Get
        End Property
        Public ReadOnly Property FileSizeDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFileSizeDisp
            End Get
        End Property
        Public ReadOnly Property MasterKoushinNengappiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMasterKoushinNengappi
            End Get
        End Property
        Public ReadOnly Property MasterKoushinNengappiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMasterKoushinNengappiDisp
            End Get
        End Property
        Public ReadOnly Property SaishinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishin
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T02TanisuRow
            Get
                Return CType(Me.Rows(index),T02TanisuRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T02TanisuDataTable = CType(MyBase.Clone,T02TanisuDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T02TanisuDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnShichousonBangou = MyBase.Columns("ShichousonBangou")
            Me.columnShichousonMei = MyBase.Columns("ShichousonMei")
            Me.columnTodofukenMei = MyBase.Columns("TodofukenMei")
            Me.columnVersion = MyBase.Columns("Version")
            Me.columnFileSize = MyBase.Columns("FileSize")
            Me.columnFileSizeDisp = MyBase.Columns("FileSizeDisp")
            Me.columnMasterKoushinNengappi = MyBase.Columns("MasterKoushinNengappi")
            Me.columnMasterKoushinNengappiDisp = MyBase.Columns("MasterKoushinNengappiDisp")
            Me.columnSaishin = MyBase.Columns("Saishin")
        End Sub
        Private Sub InitClass()
            Me.columnShichousonBangou = New Global.System.Data.DataColumn("ShichousonBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichousonBangou)
            Me.columnShichousonMei = New Global.System.Data.DataColumn("ShichousonMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShichousonMei)
            Me.columnTodofukenMei = New Global.System.Data.DataColumn("TodofukenMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTodofukenMei)
            Me.columnVersion = New Global.System.Data.DataColumn("Version", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersion)
            Me.columnFileSize = New Global.System.Data.DataColumn("FileSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFileSize)
            Me.columnFileSizeDisp = New Global.System.Data.DataColumn("FileSizeDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFileSizeDisp)
            Me.columnMasterKoushinNengappi = New Global.System.Data.DataColumn("MasterKoushinNengappi", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMasterKoushinNengappi)
            Me.columnMasterKoushinNengappiDisp = New Global.System.Data.DataColumn("MasterKoushinNengappiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMasterKoushinNengappiDisp)
            Me.columnSaishin = New Global.System.Data.DataColumn("Saishin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishin)
            Me.columnShichousonBangou.Caption = "市町村番号"
            Me.columnShichousonMei.Caption = "市町村名"
            Me.columnTodofukenMei.Caption = "都道府県名"
            Me.columnVersion.Caption = "バージョン"
            Me.columnFileSize.Caption = "ファイルサイズ"
            Me.columnFileSizeDisp.Caption = "ファイルサイズ表示"
            Me.columnMasterKoushinNengappi.Caption = "マスタ更新年月日"
            Me.columnMasterKoushinNengappiDisp.Caption = "マスタ更新年月日表示"
            Me.columnSaishin.Caption = "最新"
        End Sub
        Public Function NewT02TanisuRow() As T02TanisuRow
            Return CType(Me.NewRow,T02TanisuRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T02TanisuRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T02TanisuRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T02TanisuRow
        Inherits Global.System.Data.DataRow
        Private tableT02Tanisu As T02TanisuDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT02Tanisu = CType(Me.Table,T02TanisuDataTable)
        End Sub
        Public Property ShichousonBangou() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.ShichousonBangouColumn), String.Empty, CType(Me(Me.tableT02Tanisu.ShichousonBangouColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.ShichousonBangouColumn) = value
            End Set
        End Property
        Public Property ShichousonMei() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.ShichousonMeiColumn), String.Empty, CType(Me(Me.tableT02Tanisu.ShichousonMeiColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.ShichousonMeiColumn) = value
            End Set
        End Property
        Public Property TodofukenMei() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.TodofukenMeiColumn), String.Empty, CType(Me(Me.tableT02Tanisu.TodofukenMeiColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.TodofukenMeiColumn) = value
            End Set
        End Property
        Public Property Version() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.VersionColumn), String.Empty, CType(Me(Me.tableT02Tanisu.VersionColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.VersionColumn) = value
            End Set
        End Property
        Public Property FileSize() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.FileSizeColumn), String.Empty, CType(Me(Me.tableT02Tanisu.FileSizeColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.FileSizeColumn) = value
            End Set
        End Property
        Public Property FileSizeDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.FileSizeDispColumn), String.Empty, CType(Me(Me.tableT02Tanisu.FileSizeDispColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.FileSizeDispColumn) = value
            End Set
        End Property
        Public Property MasterKoushinNengappi() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.MasterKoushinNengappiColumn), String.Empty, CType(Me(Me.tableT02Tanisu.MasterKoushinNengappiColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.MasterKoushinNengappiColumn) = value
            End Set
        End Property
        Public Property MasterKoushinNengappiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.MasterKoushinNengappiDispColumn), String.Empty, CType(Me(Me.tableT02Tanisu.MasterKoushinNengappiDispColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.MasterKoushinNengappiDispColumn) = value
            End Set
        End Property
        Public Property Saishin() As String
            Get
                Return If(Me.IsNull(Me.tableT02Tanisu.SaishinColumn), String.Empty, CType(Me(Me.tableT02Tanisu.SaishinColumn),String))
            End Get
            Set
                Me(Me.tableT02Tanisu.SaishinColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T03DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserId As Global.System.Data.DataColumn
        Private columnTodofukenCode As Global.System.Data.DataColumn
        Private columnShinchakuTitle As Global.System.Data.DataColumn
        Private columnShinchakuData As Global.System.Data.DataColumn
        Private columnResultInfo As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T03"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        Public ReadOnly Property TodofukenCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTodofukenCode
            End Get
        End Property
        Public ReadOnly Property ShinchakuTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuTitle
            End Get
        End Property
        Public ReadOnly Property ShinchakuDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShinchakuData
            End Get
        End Property
        Public ReadOnly Property ResultInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResultInfo
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T03Row
            Get
                Return CType(Me.Rows(index),T03Row)
            End Get
        End Property
        Public Overloads Sub AddT03Row(ByVal row As T03Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T03DataTable = CType(MyBase.Clone,T03DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T03DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
            Me.columnTodofukenCode = MyBase.Columns("TodofukenCode")
            Me.columnShinchakuTitle = MyBase.Columns("ShinchakuTitle")
            Me.columnShinchakuData = MyBase.Columns("ShinchakuData")
            Me.columnResultInfo = MyBase.Columns("ResultInfo")
        End Sub
        Private Sub InitClass()
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
            Me.columnTodofukenCode = New Global.System.Data.DataColumn("TodofukenCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTodofukenCode)
            Me.columnShinchakuTitle = New Global.System.Data.DataColumn("ShinchakuTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuTitle)
            Me.columnShinchakuData = New Global.System.Data.DataColumn("ShinchakuData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuData)
            Me.columnResultInfo = New Global.System.Data.DataColumn("ResultInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultInfo)
            Me.columnUserId.Caption = "ユーザID"
            Me.columnTodofukenCode.Caption = "都道府県コード"
            Me.columnShinchakuTitle.Caption = "新着タイトル"
            Me.columnShinchakuData.Caption = "新着データ"
            Me.columnResultInfo.Caption = "結果情報"
        End Sub
        Public Function NewT03Row() As T03Row
            Return CType(Me.NewRow,T03Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T03Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T03Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T03Row
        Inherits Global.System.Data.DataRow
        Private tableT03 As T03DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT03 = CType(Me.Table,T03DataTable)
        End Sub
        Public Property UserId() As String
            Get
                Return If(Me.IsNull(Me.tableT03.UserIdColumn), String.Empty, CType(Me(Me.tableT03.UserIdColumn),String))
            End Get
            Set
                Me(Me.tableT03.UserIdColumn) = value
            End Set
        End Property
        Public Property TodofukenCode() As String
            Get
                Return If(Me.IsNull(Me.tableT03.TodofukenCodeColumn), String.Empty, CType(Me(Me.tableT03.TodofukenCodeColumn),String))
            End Get
            Set
                Me(Me.tableT03.TodofukenCodeColumn) = value
            End Set
        End Property
        Public Property ShinchakuTitle() As String
            Get
                Return If(Me.IsNull(Me.tableT03.ShinchakuTitleColumn), String.Empty, CType(Me(Me.tableT03.ShinchakuTitleColumn),String))
            End Get
            Set
                Me(Me.tableT03.ShinchakuTitleColumn) = value
            End Set
        End Property
        Public Property ShinchakuData() As String
            Get
                Return If(Me.IsNull(Me.tableT03.ShinchakuDataColumn), String.Empty, CType(Me(Me.tableT03.ShinchakuDataColumn),String))
            End Get
            Set
                Me(Me.tableT03.ShinchakuDataColumn) = value
            End Set
        End Property
        Public Property ResultInfo() As String
            Get
                Return If(Me.IsNull(Me.tableT03.ResultInfoColumn), String.Empty, CType(Me(Me.tableT03.ResultInfoColumn),String))
            End Get
            Set
                Me(Me.tableT03.ResultInfoColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T03InfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnSaishuShutokuNichiji As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichijiDisp As Global.System.Data.DataColumn
        Private columnComparSaishuShutokuNichiji As Global.System.Data.DataColumn
        Private columnJidoTsushinSettei As Global.System.Data.DataColumn
        Private columnSeikyuKikannaiTsushinKankaku As Global.System.Data.DataColumn
        Private columnSeikyuKikangaiTsushinKankaku As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T03Info"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property SaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichiji
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichijiDisp
            End Get
        End Property
        Public ReadOnly Property ComparSaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComparSaishuShutokuNichiji
            End Get
        End Property
        Public ReadOnly Property JidoTsushinSetteiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJidoTsushinSettei
            End Get
        End Property
        Public ReadOnly Property SeikyuKikannaiTsushinKankakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuKikannaiTsushinKankaku
            End Get
        End Property
        Public ReadOnly Property SeikyuKikangaiTsushinKankakuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuKikangaiTsushinKankaku
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T03InfoRow
            Get
                Return CType(Me.Rows(index),T03InfoRow)
            End Get
        End Property
        Public Overloads Sub AddT03InfoRow(ByVal row As T03InfoRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T03InfoDataTable = CType(MyBase.Clone,T03InfoDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T03InfoDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnSaishuShutokuNichiji = MyBase.Columns("SaishuShutokuNichiji")
            Me.columnSaishuShutokuNichijiDisp = MyBase.Columns("SaishuShutokuNichijiDisp")
            Me.columnComparSaishuShutokuNichiji = MyBase.Columns("ComparSaishuShutokuNichiji")
            Me.columnJidoTsushinSettei = MyBase.Columns("JidoTsushinSettei")
            Me.columnSeikyuKikannaiTsushinKankaku = MyBase.Columns("SeikyuKikannaiTsushinKankaku")
            Me.columnSeikyuKikangaiTsushinKankaku = MyBase.Columns("SeikyuKikangaiTsushinKankaku")
        End Sub
        Private Sub InitClass()
            Me.columnSaishuShutokuNichiji = New Global.System.Data.DataColumn("SaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichiji)
            Me.columnSaishuShutokuNichijiDisp = New Global.System.Data.DataColumn("SaishuShutokuNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichijiDisp)
            Me.columnComparSaishuShutokuNichiji = New Global.System.Data.DataColumn("ComparSaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComparSaishuShutokuNichiji)
            Me.columnJidoTsushinSettei = New Global.System.Data.DataColumn("JidoTsushinSettei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJidoTsushinSettei)
            Me.columnSeikyuKikannaiTsushinKankaku = New Global.System.Data.DataColumn("SeikyuKikannaiTsushinKankaku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuKikannaiTsushinKankaku)
            Me.columnSeikyuKikangaiTsushinKankaku = New Global.System.Data.DataColumn("SeikyuKikangaiTsushinKankaku", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuKikangaiTsushinKankaku)
            Me.columnSaishuShutokuNichiji.Caption = "最終取得日時"
            Me.columnSaishuShutokuNichijiDisp.Caption = "最終取得日時表示"
            Me.columnComparSaishuShutokuNichiji.Caption = "比較用最終取得日時"
            Me.columnJidoTsushinSettei.Caption = "自動通信設定"
            Me.columnSeikyuKikannaiTsushinKankaku.Caption = "請求期間内通信間隔"
            Me.columnSeikyuKikangaiTsushinKankaku.Caption = "請求期間外通信間隔"
        End Sub
        Public Function NewT03InfoRow() As T03InfoRow
            Return CType(Me.NewRow,T03InfoRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T03InfoRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T03InfoRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T03InfoRow
        Inherits Global.System.Data.DataRow
        Private tableT03Info As T03InfoDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT03Info = CType(Me.Table,T03InfoDataTable)
        End Sub
        Public Property SaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.SaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT03Info.SaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.SaishuShutokuNichijiColumn) = value
            End Set
        End Property
        Public Property SaishuShutokuNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.SaishuShutokuNichijiDispColumn), String.Empty, CType(Me(Me.tableT03Info.SaishuShutokuNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.SaishuShutokuNichijiDispColumn) = value
            End Set
        End Property
        Public Property ComparSaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.ComparSaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT03Info.ComparSaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.ComparSaishuShutokuNichijiColumn) = value
            End Set
        End Property
        Public Property JidoTsushinSettei() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.JidoTsushinSetteiColumn), String.Empty, CType(Me(Me.tableT03Info.JidoTsushinSetteiColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.JidoTsushinSetteiColumn) = value
            End Set
        End Property
        Public Property SeikyuKikannaiTsushinKankaku() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.SeikyuKikannaiTsushinKankakuColumn), String.Empty, CType(Me(Me.tableT03Info.SeikyuKikannaiTsushinKankakuColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.SeikyuKikannaiTsushinKankakuColumn) = value
            End Set
        End Property
        Public Property SeikyuKikangaiTsushinKankaku() As String
            Get
                Return If(Me.IsNull(Me.tableT03Info.SeikyuKikangaiTsushinKankakuColumn), String.Empty, CType(Me(Me.tableT03Info.SeikyuKikangaiTsushinKankakuColumn),String))
            End Get
            Set
                Me(Me.tableT03Info.SeikyuKikangaiTsushinKankakuColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T03OshiraseDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserID As Global.System.Data.DataColumn
        Private columnTodofukenCode As Global.System.Data.DataColumn
        Private columnTodofukenName As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichiji As Global.System.Data.DataColumn
        Private columnSaishuShutokuNichijiDisp As Global.System.Data.DataColumn
        Private columnComparSaishuShutokuNichiji As Global.System.Data.DataColumn
        Private columnShinchakuOshiraseMessage As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T03Oshirase"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserID
            End Get
        End Property
        Public ReadOnly Property TodofukenCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTodofukenCode
            End Get
        End Property
        Public ReadOnly Property TodofukenNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTodofukenName
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichiji
            End Get
        End Property
        Public ReadOnly Property SaishuShutokuNichijiDispColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSaishuShutokuNichijiDisp
            End Get
        End Property
        Public ReadOnly Property ComparSaishuShutokuNichijiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComparSaishuShutokuNichiji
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As T03OshiraseRow
            Get
                Return CType(Me.Rows(index),T03OshiraseRow)
            End Get
        End Property
        Public Overloads Sub AddT03OshiraseRow(ByVal row As T03OshiraseRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T03OshiraseDataTable = CType(MyBase.Clone,T03OshiraseDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T03OshiraseDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserID = MyBase.Columns("UserID")
            Me.columnTodofukenCode = MyBase.Columns("TodofukenCode")
            Me.columnTodofukenName = MyBase.Columns("TodofukenName")
            Me.columnSaishuShutokuNichiji = MyBase.Columns("SaishuShutokuNichiji")
            Me.columnSaishuShutokuNichijiDisp = MyBase.Columns("SaishuShutokuNichijiDisp")
            Me.columnComparSaishuShutokuNichiji = MyBase.Columns("ComparSaishuShutokuNichiji")
            Me.columnShinchakuOshiraseMessage = MyBase.Columns("ShinchakuOshiraseMessage")
        End Sub
        Private Sub InitClass()
            Me.columnUserID = New Global.System.Data.DataColumn("UserID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserID)
            Me.columnTodofukenCode = New Global.System.Data.DataColumn("TodofukenCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTodofukenCode)
            Me.columnTodofukenName = New Global.System.Data.DataColumn("TodofukenName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTodofukenName)
            Me.columnSaishuShutokuNichiji = New Global.System.Data.DataColumn("SaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichiji)
            Me.columnSaishuShutokuNichijiDisp = New Global.System.Data.DataColumn("SaishuShutokuNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSaishuShutokuNichijiDisp)
            Me.columnComparSaishuShutokuNichiji = New Global.System.Data.DataColumn("ComparSaishuShutokuNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComparSaishuShutokuNichiji)
            Me.columnShinchakuOshiraseMessage = New Global.System.Data.DataColumn("ShinchakuOshiraseMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShinchakuOshiraseMessage)
            Me.columnUserID.Caption = "ユーザID"
            Me.columnTodofukenCode.Caption = "都道府県コード"
            Me.columnTodofukenName.Caption = "都道府県名"
            Me.columnSaishuShutokuNichiji.Caption = "最終取得日時"
            Me.columnSaishuShutokuNichijiDisp.Caption = "最終取得日時表示"
            Me.columnComparSaishuShutokuNichiji.Caption = "比較用最終取得日時"
            Me.columnShinchakuOshiraseMessage.Caption = "新着お知らせメッセージ"
        End Sub
        Public Function NewT03OshiraseRow() As T03OshiraseRow
            Return CType(Me.NewRow,T03OshiraseRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T03OshiraseRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T03OshiraseRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T03OshiraseRow
        Inherits Global.System.Data.DataRow
        Private tableT03Oshirase As T03OshiraseDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT03Oshirase = CType(Me.Table,T03OshiraseDataTable)
        End Sub
        Public Property UserID() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.UserIDColumn), String.Empty, CType(Me(Me.tableT03Oshirase.UserIDColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.UserIDColumn) = value
            End Set
        End Property
        Public Property TodofukenCode() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.TodofukenCodeColumn), String.Empty, CType(Me(Me.tableT03Oshirase.TodofukenCodeColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.TodofukenCodeColumn) = value
            End Set
        End Property
        Public Property TodofukenName() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.TodofukenNameColumn), String.Empty, CType(Me(Me.tableT03Oshirase.TodofukenNameColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.TodofukenNameColumn) = value
            End Set
        End Property
        Public Function IsTodofukenNameNull() As Boolean
            Return Me.IsNull(Me.tableT03Oshirase.TodofukenNameColumn)
        End Function
        Public Property SaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.SaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT03Oshirase.SaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.SaishuShutokuNichijiColumn) = value
            End Set
        End Property
        Public Property SaishuShutokuNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.SaishuShutokuNichijiDispColumn), String.Empty, CType(Me(Me.tableT03Oshirase.SaishuShutokuNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.SaishuShutokuNichijiDispColumn) = value
            End Set
        End Property
        Public Property ComparSaishuShutokuNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.ComparSaishuShutokuNichijiColumn), String.Empty, CType(Me(Me.tableT03Oshirase.ComparSaishuShutokuNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.ComparSaishuShutokuNichijiColumn) = value
            End Set
        End Property
        Public Function IsComparSaishuShutokuNichijiNull() As Boolean
            Return Me.IsNull(Me.tableT03Oshirase.ComparSaishuShutokuNichijiColumn)
        End Function
        Public Property ShinchakuOshiraseMessage() As String
            Get
                Return If(Me.IsNull(Me.tableT03Oshirase.ShinchakuOshiraseMessageColumn), String.Empty, CType(Me(Me.tableT03Oshirase.ShinchakuOshiraseMessageColumn),String))
            End Get
            Set
                Me(Me.tableT03Oshirase.ShinchakuOshiraseMessageColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T03TanisuDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Public Sub New()
            MyBase.New
            Me.TableName = "T03Tanisu"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As T03TanisuRow
            Get
                Return CType(Me.Rows(index),T03TanisuRow)
            End Get
        End Property
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T03TanisuDataTable = CType(MyBase.Clone,T03TanisuDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T03TanisuDataTable()
        End Function
        Friend Sub InitVars()
        End Sub
        Private Sub InitClass()
            MyBase.Columns.Add("ShichousonBangou", GetType(String)).Caption = "市町村番号"
            MyBase.Columns.Add("ShichousonMei", GetType(String)).Caption = "市町村名"
            MyBase.Columns.Add("KenCode", GetType(String)).Caption = "県コード"
            MyBase.Columns.Add("Version", GetType(String)).Caption = "バージョン"
            MyBase.Columns.Add("FileSize", GetType(String)).Caption = "ファイルサイズ"
            MyBase.Columns.Add("MasterKoushinNengappi", GetType(String)).Caption = "マスタ更新年月日"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T03TanisuRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T03TanisuRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T03TanisuRow
        Inherits Global.System.Data.DataRow
        Private tableT03Tanisu As T03TanisuDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT03Tanisu = CType(Me.Table,T03TanisuDataTable)
        End Sub
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T03VersionDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnNewVersionMessage As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T03Version"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property NewVersionMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNewVersionMessage
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T03VersionRow
            Get
                Return CType(Me.Rows(index),T03VersionRow)
            End Get
        End Property
        Public Overloads Sub AddT03VersionRow(ByVal row As T03VersionRow)
            Me.Rows.Add(row)
        End Sub
        Public Overloads Function AddT03VersionRow(ByVal NewVersionMessage As String) As T03VersionRow
            Dim rowT03VersionRow As T03VersionRow = CType(Me.NewRow,T03VersionRow)
            Dim columnValuesArray() As Object = New Object() {NewVersionMessage}
            rowT03VersionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowT03VersionRow)
            Return rowT03VersionRow
        End Function
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T03VersionDataTable = CType(MyBase.Clone,T03VersionDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T03VersionDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnNewVersionMessage = MyBase.Columns("NewVersionMessage")
        End Sub
        Private Sub InitClass()
            Me.columnNewVersionMessage = New Global.System.Data.DataColumn("NewVersionMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNewVersionMessage)
            Me.columnNewVersionMessage.Caption = "新バージョンメッセージ"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T03VersionRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T03VersionRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T03VersionRow
        Inherits Global.System.Data.DataRow
        Private tableT03Version As T03VersionDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT03Version = CType(Me.Table,T03VersionDataTable)
        End Sub
        Public Property NewVersionMessage() As String
            Get
                Return If(Me.IsNull(Me.tableT03Version.NewVersionMessageColumn), String.Empty, CType(Me(Me.tableT03Version.NewVersionMessageColumn),String))
            End Get
            Set
                Me(Me.tableT03Version.NewVersionMessageColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T04TsuchiDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnJigyoshoNo As Global.System.Data.DataColumn
        Private columnSeikyuNengetsu As Global.System.Data.DataColumn
        Private columnSeikyusaki As Global.System.Data.DataColumn
        Private columnTsuuchiBunshoBangou As Global.System.Data.DataColumn
        Private columnShoruiMei As Global.System.Data.DataColumn
        Private columnDataType As Global.System.Data.DataColumn
        Private columnShokuinHakkouNichiji As Global.System.Data.DataColumn
        Private columnShokuinHakkouNichijiDisp As Global.System.Data.DataColumn
        Private columnJuryouKakuninJoutai As Global.System.Data.DataColumn
        Private columnJuryouKakuninNichiji As Global.System.Data.DataColumn
        Private columnJuryouKakuninNichijiDisp As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T04Tsuchi"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property JigyoshoNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJigyoshoNo
            End Get
        End Property
        Public ReadOnly Property SeikyuNengetsuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyuNengetsu
            End Get
        End Property
        Public ReadOnly Property SeikyusakiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeikyusaki
            End Get
        End Property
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
        Public ReadOnly Property DataTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataType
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
        Public ReadOnly Property JuryouKakuninJoutaiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJuryouKakuninJoutai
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As T04TsuchiRow
            Get
                Return CType(Me.Rows(index),T04TsuchiRow)
            End Get
        End Property
        Public Overloads Sub AddT04TsuchiRow(ByVal row As T04TsuchiRow)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T04TsuchiDataTable = CType(MyBase.Clone,T04TsuchiDataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T04TsuchiDataTable()
        End Function
        Friend Sub InitVars()
            Me.columnJigyoshoNo = MyBase.Columns("JigyoshoNo")
            Me.columnSeikyuNengetsu = MyBase.Columns("SeikyuNengetsu")
            Me.columnSeikyusaki = MyBase.Columns("Seikyusaki")
            Me.columnTsuuchiBunshoBangou = MyBase.Columns("TsuuchiBunshoBangou")
            Me.columnShoruiMei = MyBase.Columns("ShoruiMei")
            Me.columnDataType = MyBase.Columns("DataType")
            Me.columnShokuinHakkouNichiji = MyBase.Columns("ShokuinHakkouNichiji")
            Me.columnShokuinHakkouNichijiDisp = MyBase.Columns("ShokuinHakkouNichijiDisp")
            Me.columnJuryouKakuninJoutai = MyBase.Columns("JuryouKakuninJoutai")
            Me.columnJuryouKakuninNichiji = MyBase.Columns("JuryouKakuninNichiji")
            Me.columnJuryouKakuninNichijiDisp = MyBase.Columns("JuryouKakuninNichijiDisp")
        End Sub
        Private Sub InitClass()
            Me.columnJigyoshoNo = New Global.System.Data.DataColumn("JigyoshoNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJigyoshoNo)
            Me.columnSeikyuNengetsu = New Global.System.Data.DataColumn("SeikyuNengetsu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyuNengetsu)
            Me.columnSeikyusaki = New Global.System.Data.DataColumn("Seikyusaki", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeikyusaki)
            Me.columnTsuuchiBunshoBangou = New Global.System.Data.DataColumn("TsuuchiBunshoBangou", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTsuuchiBunshoBangou)
            Me.columnShoruiMei = New Global.System.Data.DataColumn("ShoruiMei", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShoruiMei)
            Me.columnDataType = New Global.System.Data.DataColumn("DataType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataType)
            Me.columnShokuinHakkouNichiji = New Global.System.Data.DataColumn("ShokuinHakkouNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShokuinHakkouNichiji)
            Me.columnShokuinHakkouNichijiDisp = New Global.System.Data.DataColumn("ShokuinHakkouNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShokuinHakkouNichijiDisp)
            Me.columnJuryouKakuninJoutai = New Global.System.Data.DataColumn("JuryouKakuninJoutai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninJoutai)
            Me.columnJuryouKakuninNichiji = New Global.System.Data.DataColumn("JuryouKakuninNichiji", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninNichiji)
            Me.columnJuryouKakuninNichijiDisp = New Global.System.Data.DataColumn("JuryouKakuninNichijiDisp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJuryouKakuninNichijiDisp)
            Me.columnJigyoshoNo.Caption = "事業所番号"
            Me.columnSeikyuNengetsu.Caption = "請求年月"
            Me.columnSeikyusaki.Caption = "請求先"
            Me.columnTsuuchiBunshoBangou.Caption = "通知文書番号"
            Me.columnShoruiMei.Caption = "書類名"
            Me.columnDataType.Caption = "データ種別"
            Me.columnShokuinHakkouNichiji.Caption = "職印発行日時"
            Me.columnShokuinHakkouNichijiDisp.Caption = "職印発行日時表示"
            Me.columnJuryouKakuninJoutai.Caption = "受領確認状態"
            Me.columnJuryouKakuninNichiji.Caption = "受領確認日時"
            Me.columnJuryouKakuninNichijiDisp.Caption = "受領確認日時表示"
        End Sub
        Public Function NewT04TsuchiRow() As T04TsuchiRow
            Return CType(Me.NewRow,T04TsuchiRow)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T04TsuchiRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T04TsuchiRow)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T04TsuchiRow
        Inherits Global.System.Data.DataRow
        Private tableT04Tsuchi As T04TsuchiDataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT04Tsuchi = CType(Me.Table,T04TsuchiDataTable)
        End Sub
        Public Property JigyoshoNo() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.JigyoshoNoColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.JigyoshoNoColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.JigyoshoNoColumn) = value
            End Set
        End Property
        Public Property SeikyuNengetsu() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.SeikyuNengetsuColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.SeikyuNengetsuColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.SeikyuNengetsuColumn) = value
            End Set
        End Property
        Public Property Seikyusaki() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.SeikyusakiColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.SeikyusakiColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.SeikyusakiColumn) = value
            End Set
        End Property
        Public Property TsuuchiBunshoBangou() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.TsuuchiBunshoBangouColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.TsuuchiBunshoBangouColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.TsuuchiBunshoBangouColumn) = value
            End Set
        End Property
        Public Property ShoruiMei() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.ShoruiMeiColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.ShoruiMeiColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.ShoruiMeiColumn) = value
            End Set
        End Property
        Public Property DataType() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.DataTypeColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.DataTypeColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.DataTypeColumn) = value
            End Set
        End Property
        Public Property ShokuinHakkouNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.ShokuinHakkouNichijiColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.ShokuinHakkouNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.ShokuinHakkouNichijiColumn) = value
            End Set
        End Property
        Public Property ShokuinHakkouNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.ShokuinHakkouNichijiDispColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.ShokuinHakkouNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.ShokuinHakkouNichijiDispColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninJoutai() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.JuryouKakuninJoutaiColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.JuryouKakuninJoutaiColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.JuryouKakuninJoutaiColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninNichiji() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.JuryouKakuninNichijiColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.JuryouKakuninNichijiColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.JuryouKakuninNichijiColumn) = value
            End Set
        End Property
        Public Property JuryouKakuninNichijiDisp() As String
            Get
                Return If(Me.IsNull(Me.tableT04Tsuchi.JuryouKakuninNichijiDispColumn), String.Empty, CType(Me(Me.tableT04Tsuchi.JuryouKakuninNichijiDispColumn),String))
            End Get
            Set
                Me(Me.tableT04Tsuchi.JuryouKakuninNichijiDispColumn) = value
            End Set
        End Property
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T05DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnUserId As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T05"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property UserIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUserId
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T05Row
            Get
                Return CType(Me.Rows(index),T05Row)
            End Get
        End Property
        Public Overloads Sub AddT05Row(ByVal row As T05Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T05DataTable = CType(MyBase.Clone,T05DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T05DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnUserId = MyBase.Columns("UserId")
        End Sub
        Private Sub InitClass()
            Me.columnUserId = New Global.System.Data.DataColumn("UserId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserId)
        End Sub
        Public Function NewT05Row() As T05Row
            Return CType(Me.NewRow,T05Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T05Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T05Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T05Row
        Inherits Global.System.Data.DataRow
        Private tableT05 As T05DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT05 = CType(Me.Table,T05DataTable)
        End Sub
    End Class
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class T06DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        Private columnConvertId As Global.System.Data.DataColumn
        Private columnConvertName As Global.System.Data.DataColumn
        Private columnConvertDate As Global.System.Data.DataColumn
        Private columnConvertResult As Global.System.Data.DataColumn
        Private columnErrorMessage As Global.System.Data.DataColumn
        Private columnSystemVersion As Global.System.Data.DataColumn
        Public Sub New()
            MyBase.New
            Me.TableName = "T06"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        Public ReadOnly Property ConvertIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvertId
            End Get
        End Property
        Public ReadOnly Property ConvertNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvertName
            End Get
        End Property
        Public ReadOnly Property ConvertDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvertDate
            End Get
        End Property
        Public ReadOnly Property ConvertResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvertResult
            End Get
        End Property
        Public ReadOnly Property ErrorMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorMessage
            End Get
        End Property
        Public ReadOnly Property SystemVersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystemVersion
            End Get
        End Property
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        Public Default ReadOnly Property Item(ByVal index As Integer) As T06Row
            Get
                Return CType(Me.Rows(index),T06Row)
            End Get
        End Property
        Public Overloads Sub AddT06Row(ByVal row As T06Row)
            Me.Rows.Add(row)
        End Sub
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As T06DataTable = CType(MyBase.Clone,T06DataTable)
            cln.InitVars
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New T06DataTable()
        End Function
        Friend Sub InitVars()
            Me.columnConvertId = MyBase.Columns("ConvertId")
            Me.columnConvertName = MyBase.Columns("ConvertName")
            Me.columnConvertDate = MyBase.Columns("ConvertDate")
            Me.columnConvertResult = MyBase.Columns("ConvertResult")
            Me.columnErrorMessage = MyBase.Columns("ErrorMessage")
            Me.columnSystemVersion = MyBase.Columns("SystemVersion")
        End Sub
        Private Sub InitClass()
            Me.columnConvertId = New Global.System.Data.DataColumn("ConvertId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvertId)
            Me.columnConvertName = New Global.System.Data.DataColumn("ConvertName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvertName)
            Me.columnConvertDate = New Global.System.Data.DataColumn("ConvertDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvertDate)
            Me.columnConvertResult = New Global.System.Data.DataColumn("ConvertResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvertResult)
            Me.columnErrorMessage = New Global.System.Data.DataColumn("ErrorMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorMessage)
            Me.columnSystemVersion = New Global.System.Data.DataColumn("SystemVersion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystemVersion)
            Me.columnConvertId.Caption = "コンバートID"
            Me.columnConvertName.Caption = "コンバート名"
            Me.columnConvertDate.Caption = "コンバート日時"
            Me.columnConvertResult.Caption = "コンバート結果"
            Me.columnErrorMessage.Caption = "エラーメッセージ"
            Me.columnSystemVersion.Caption = "システムバージョン"
        End Sub
        Public Function NewT06Row() As T06Row
            Return CType(Me.NewRow,T06Row)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New T06Row(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(T06Row)
        End Function
    End Class
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class T06Row
        Inherits Global.System.Data.DataRow
        Private tableT06 As T06DataTable
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableT06 = CType(Me.Table,T06DataTable)
        End Sub
        Public Property ConvertId() As String
            Get
                Return If(Me.IsNull(Me.tableT06.ConvertIdColumn), String.Empty, CType(Me(Me.tableT06.ConvertIdColumn),String))
            End Get
            Set
                Me(Me.tableT06.ConvertIdColumn) = value
            End Set
        End Property
        Public Property ConvertName() As String
            Get
                Return If(Me.IsNull(Me.tableT06.ConvertNameColumn), String.Empty, CType(Me(Me.tableT06.ConvertNameColumn),String))
            End Get
            Set
                Me(Me.tableT06.ConvertNameColumn) = value
            End Set
        End Property
        Public Property ConvertResult() As String
            Get
                Return If(Me.IsNull(Me.tableT06.ConvertResultColumn), String.Empty, CType(Me(Me.tableT06.ConvertResultColumn),String))
            End Get
            Set
                Me(Me.tableT06.ConvertResultColumn) = value
            End Set
        End Property
        Public Property ErrorMessage() As String
            Get
                Return If(Me.IsNull(Me.tableT06.ErrorMessageColumn), String.Empty, CType(Me(Me.tableT06.ErrorMessageColumn),String))
            End Get
            Set
                Me(Me.tableT06.ErrorMessageColumn) = value
            End Set
        End Property
        Public Property SystemVersion() As String
            Get
                Return If(Me.IsNull(Me.tableT06.SystemVersionColumn), String.Empty, CType(Me(Me.tableT06.SystemVersionColumn),String))
            End Get
            Set
                Me(Me.tableT06.SystemVersionColumn) = value
            End Set
        End Property
    End Class
End Class
