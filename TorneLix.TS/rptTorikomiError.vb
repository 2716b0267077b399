' Wraps an embedded Crystal Reports layout as a typed report class and pairs it with a cache
' component. rptTorikomiError names its embedded resource and exposes six sections and eight
' parameter fields of the layout by fixed position. CachedrptTorikomiError implements
' ICachedReport, so a Crystal report cache can obtain fresh rptTorikomiError instances through
' CreateReport. The positional indices must match the order inside the .rpt file, because
' reordering sections or parameters there changes what each property returns.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' <summary>
''' ReportClass locates the embedded .rpt layout through the resource name properties below.
''' </summary>
Public Class rptTorikomiError
    Inherits ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter discards assignments, so the name stays fixed whatever a caller or designer sets.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptTorikomiError.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True, and assignments are ignored.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Must match the manifest name under which the .rpt file is embedded, here the TorneLix.TS
    ''' namespace plus the file name. Moving or renaming the file without updating this string
    ''' breaks loading.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "TorneLix.TS.rptTorikomiError.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The section accessors index ReportDefinition.Sections by position, 0 through 5. The
    ''' attributes hide them from the property grid and from designer serialization.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection2 sits at index 3, between Section3 and Section4, so the property names
            ' do not follow the indices one to one.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SeikyuNengapoi" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuNengapoi() As CrystalDecisions.Shared.IParameterField
        Get
            ' The parameter properties read DataDefinition.ParameterFields by position from 0 to
            ' 7, not by name. Each one therefore has to agree with the parameter order defined in
            ' the layout.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SeikyuJigyoshoBango" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuJigyoshoBango() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SeikyuJigyoshoMei" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyuJigyoshoMei() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SeikyusakiKokuhoRengokaiCode" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyusakiKokuhoRengokaiCode() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SeikyusakiKokuhoRengokaiMei" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SeikyusakiKokuhoRengokaiMei() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_ChangeJigyoshoTodouhukentoBango" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ChangeJigyoshoTodouhukentoBango() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_Dairinin" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Dairinin() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property


    '''	<summary>
    '''	Gets a reference to the "Parameter_SyubetsuSetsumei" report parameter.
    '''	</summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_SyubetsuSetsumei() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 7 is the highest used, giving eight parameter fields in all.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
End Class


''' <summary>
''' Gives the component a toolbox icon taken from the report.bmp resource beside the ExportOptions
''' type.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedrptTorikomiError
    Inherits Component
    Implements ICachedReport
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reports that instances may be cached. This setter and the setters of the next two properties
    ''' all discard what they are given.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returning False tells the cache not to share database logon information across cached report
    ''' instances.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Uses the library's default timeout constant rather than a span chosen here.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new report object. The cache calls this whenever it needs an instance to
    ''' fill.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As rptTorikomiError = New rptTorikomiError
        ' Handing over this component's Site lets the report reach the same container services as
        ' this component.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' Returning Nothing leaves the cache to use its own default key rather than a custom one.
        Return Nothing
    End Function
End Class
