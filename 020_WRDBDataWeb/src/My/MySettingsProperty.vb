Namespace My

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming this module.
    ''' DebuggerNonUserCode makes the debugger step over it.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.WRDB.DataWeb.My.MySettings
            Get
                ' Returns MySettings.Default instead of building a new object, so each My.Settings
                ' read goes through that one instance.
                Return Global.WRDB.DataWeb.My.MySettings.Default
            End Get
        End Property
    End Module

    ''' <summary>
    ''' The addresses of the REST services the providers read (an application's config file may point them elsewhere,
    ''' like the SOAP clients' addresses above).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' These addresses are application-scoped, so they are read-only at runtime and come from
        ''' the config file's applicationSettings section. The DefaultSettingValue is used only when
        ''' the config has no entry. SpecialSetting.WebServiceUrl marks the value as a service
        ''' address.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://qwwebservices.usgs.gov")>
        Public ReadOnly Property WRDBDataWeb_gov_usgs_qwwebservices() As String
            Get
                ' The indexer finds the setting by this exact string, which must equal the
                ' property name. A mismatch throws a settings-property-not-found error instead of
                ' returning Nothing.
                Return CType(Me("WRDBDataWeb_gov_usgs_qwwebservices"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://waterservices.usgs.gov")>
        Public ReadOnly Property WRDBDataWeb_gov_usgs_waterservices() As String
            Get
                ' The key string and the property name must change together here too. The same
                ' holds for every property below.
                Return CType(Me("WRDBDataWeb_gov_usgs_waterservices"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://nwis.waterdata.usgs.gov")>
        Public ReadOnly Property WRDBDataWeb_gov_usgs_waterdata_nwis() As String
            Get
                ' CType only converts the stored object to String. Nothing here checks that the
                ' text is a well-formed address.
                Return CType(Me("WRDBDataWeb_gov_usgs_waterdata_nwis"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://www7.ncdc.noaa.gov/rest")>
        Public ReadOnly Property WRDBDataWeb_gov_noaa_ncdc_rest() As String
            Get
                ' Unlike the other defaults, this one includes a path segment. Code that appends
                ' to it builds on that path.
                Return CType(Me("WRDBDataWeb_gov_noaa_ncdc_rest"), String)
            End Get
        End Property

        ''' <summary>
        ''' This default alone uses the https scheme. A config entry that overrides it replaces the
        ''' whole value, scheme included.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.waterqualitydata.us")>
        Public ReadOnly Property WRDBDataWeb_us_waterqualitydata() As String
            Get
                Return CType(Me("WRDBDataWeb_us_waterqualitydata"), String)
            End Get
        End Property
    End Class
End Namespace
