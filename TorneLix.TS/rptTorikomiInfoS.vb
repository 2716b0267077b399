' Defines a Crystal Reports report class tied to an embedded report file, and a component that
' creates it for the report cache. The report class fixes its resource names and exposes the
' report's sections and parameter fields by their position in the report definition. The cache
' component answers ICachedReport with fixed values and builds a fresh report instance on every
' CreateReport call.
Imports System.ComponentModel

''' <summary>
''' Loads its definition from the embedded .rpt named below; the section and parameter accessors
''' index into whatever that file defines.
''' </summary>
Public Class rptTorikomiDetailInfo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ファイル名プロパティ
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' The setter discards its value, so the resource name can't be changed at run time.
            Return "rptTorikomiDetailInfo.rpt"
        End Get
        Set(ByVal value As String)
          ' 何もしません。
        End Set
    End Property

    ''' <summary>
    ''' NewGeneratorプロパティ
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' Always True; assignments are discarded.
            Return True
        End Get
        Set(ByVal value As Boolean)
          ' 何もしません。
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' Root namespace plus file name; this must match the name of the embedded .rpt
            ' resource, so renaming either breaks the load.
            Return "TorneLix.TS.rptTorikomiDetailInfo.rpt"
        End Get
        Set(ByVal value As String)
          ' 何もしません。
        End Set
    End Property

    ''' <summary>
    ''' Sections are fetched by positions 0 to 7 in the order the report file holds them. Adding,
    ''' removing or reordering sections in the report shifts what every accessor returns.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The names don't follow the positions: index 2 is a group header that sits between
            ' Section2 and Section3.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 4 is the second detail section.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuNengapoi() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are likewise fetched by positions 0 to 6 in the report's parameter list,
            ' so each name holds only while that order stays.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuJigyoshoBango() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuJigyoshoMei() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyusakiKokuhoRengokaiCode() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyusakiKokuhoRengokaiMei() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ChangeJigyoshoTodouhukentoBango() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Dairinin() As CrystalDecisions.Shared.IParameterField
        Get
            ' The last parameter, index 6.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

End Class

''' <summary>
''' 帳票のキャッシュを制御するためのクラス
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedrptTorikomiDetailInfo
	Inherits Component
	Implements CrystalDecisions.ReportSource.ICachedReport

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' キャッシュから取得したレポートを再利用するかを、指定又は取得するために使用します。
	''' </summary>
	Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
		Get
			' Always cacheable; the empty setter ignores any assignment.
			Return True
		End Get
		Set(ByVal Value As Boolean)

		End Set
	End Property

	Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
		Get
			' Always False: cached instances don't share database logon info, and the setter
			' ignores assignments.
			Return False
		End Get
		Set(ByVal Value As Boolean)

		End Set
	End Property

	''' <summary>
	''' キャッシュレポートが有効なままになる時間を、指定又は取得するために使用します。
	''' </summary>
	Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
		Get
			' Fixed at the library's default timeout; assignments are ignored.
			Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set(ByVal Value As TimeSpan)

		End Set
	End Property

	''' <summary>
	''' レポートインスタンスを作成します
	''' </summary>
	Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		' A new report is created on each call, and Site is copied so the report belongs to the
		' same container as this component.
		Dim report As rptTorikomiDetailInfo = New rptTorikomiDetailInfo
		report.Site = Site
		Return report
	End Function

	''' <summary>
	''' キャッシュのキーを得るために使用します
	''' </summary>
	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		' デフォルトのキーは報告書パスとパラメータ値に基づいている
		Return Nothing
	End Function
End Class
