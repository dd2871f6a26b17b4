Option Strict On
Option Explicit On

Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/StationService/")>  _
        Public ReadOnly Property WRDBDownload_gov_epa_iaspub_StationService() As String
            Get
                Return CType(Me("WRDBDownload_gov_epa_iaspub_StationService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/ProjectCatalogService/")>  _
        Public ReadOnly Property WRDBDownload_gov_epa_iaspub_ProjectCatalogService() As String
            Get
                Return CType(Me("WRDBDownload_gov_epa_iaspub_ProjectCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/WatershedSummaryService/")>  _
        Public ReadOnly Property WRDBDownload_gov_epa_iaspub_WatershedSummaryService() As String
            Get
                Return CType(Me("WRDBDownload_gov_epa_iaspub_WatershedSummaryService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/StoretResultService/")>  _
        Public ReadOnly Property WRDBDownload_gov_epa_iaspub_StoretResultService() As String
            Get
                Return CType(Me("WRDBDownload_gov_epa_iaspub_StoretResultService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://qwwebservices.usgs.gov/Station")>  _
        Public ReadOnly Property WRDBDownload_NWISStations_NWISQWStationService() As String
            Get
                Return CType(Me("WRDBDownload_NWISStations_NWISQWStationService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://qwwebservices.usgs.gov/Result")>  _
        Public ReadOnly Property WRDBDownload_NWISResult_NWISQWResultService() As String
            Get
                Return CType(Me("WRDBDownload_NWISResult_NWISQWResultService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://river.sdsc.edu/wateroneflow/EPA/cuahsi_1_0.asmx")>  _
        Public ReadOnly Property WRDBDownload_CuahsiStoret_WaterOneFlow() As String
            Get
                Return CType(Me("WRDBDownload_CuahsiStoret_WaterOneFlow"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/StationCatalogService")>  _
        Public ReadOnly Property WRDBDownload_StoretStationCatalogService_StationCatalogService() As String
            Get
                Return CType(Me("WRDBDownload_StoretStationCatalogService_StationCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://water.sdsc.edu/hiscentral/webservices/hiscentral.asmx")>  _
        Public ReadOnly Property WRDBDownload_edu_sdsc_water_hiscentral() As String
            Get
                Return CType(Me("WRDBDownload_edu_sdsc_water_hiscentral"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://watershed.uta.edu/wfo_fwd_hourly_mpe/cuahsi_1_1.asmx")>  _
        Public ReadOnly Property WRDBDownload_edu_uta_watershed_WaterOneFlow() As String
            Get
                Return CType(Me("WRDBDownload_edu_uta_watershed_WaterOneFlow"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://interim.waterservices.usgs.gov:80/NWISQuery/GetWSService")>  _
        Public ReadOnly Property WRDBDownload_NWISDV_GetWSService() As String
            Get
                Return CType(Me("WRDBDownload_NWISDV_GetWSService"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.WRDB.Download.My.MySettings
            Get
                Return Global.WRDB.Download.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
