Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.0.1.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ofmpub.epa.gov:443/STORETwebservices/StationService/StationService")>  _
        Public ReadOnly Property WRDBWebData_gov_epa_iaspub_StationService() As String
            Get
                Return CType(Me("WRDBWebData_gov_epa_iaspub_StationService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://water.sdsc.edu/hiscentral/webservices/hiscentral.asmx")>  _
        Public ReadOnly Property WRDBWebData_edu_sdsc_water_hiscentral() As String
            Get
                Return CType(Me("WRDBWebData_edu_sdsc_water_hiscentral"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://river.sdsc.edu/wateroneflow/EPA/cuahsi_1_0.asmx")>  _
        Public ReadOnly Property WRDBWebData_edu_sdsc_river_WaterOneFlow() As String
            Get
                Return CType(Me("WRDBWebData_edu_sdsc_river_WaterOneFlow"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://interim.waterservices.usgs.gov:80/NWISQuery/GetWSService")>  _
        Public ReadOnly Property WRDBWebData_gov_usgs_waterservices_interim_GetWSService() As String
            Get
                Return CType(Me("WRDBWebData_gov_usgs_waterservices_interim_GetWSService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://qwwebservices.usgs.gov/NWISQWWebServices/Result")>  _
        Public ReadOnly Property WRDBWebData_gov_usgs_qwwebservices_QWResultService() As String
            Get
                Return CType(Me("WRDBWebData_gov_usgs_qwwebservices_QWResultService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://qwwebservices.usgs.gov/NWISQWWebServices/Station")>  _
        Public ReadOnly Property WRDBWebData_gov_usgs_qwwebservices_QWStationService() As String
            Get
                Return CType(Me("WRDBWebData_gov_usgs_qwwebservices_QWStationService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ofmpub.epa.gov:443/STORETwebservices/StoretResultService/StoretResultService")>  _
        Public ReadOnly Property WRDBWebData_gov_epa_iaspub_StoretResultService() As String
            Get
                Return CType(Me("WRDBWebData_gov_epa_iaspub_StoretResultService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/StationCatalogService")>  _
        Public ReadOnly Property WRDBWebData_gov_epa_iaspub_StationCatalogService() As String
            Get
                Return CType(Me("WRDBWebData_gov_epa_iaspub_StationCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ofmpub.epa.gov:443/STORETwebservices/ProjectCatalogService/ProjectCatalogServic"& _ 
            "e")>  _
        Public ReadOnly Property WRDBWebData_gov_epa_iaspub_ProjectCatalogService() As String
            Get
                Return CType(Me("WRDBWebData_gov_epa_iaspub_ProjectCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://iaspub.epa.gov/webservices/StationCatalogService")>  _
        Public ReadOnly Property WRDBDataWeb_gov_epa_iaspub_StationCatalogService() As String
            Get
                Return CType(Me("WRDBDataWeb_gov_epa_iaspub_StationCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ofmpub.epa.gov:443/STORETwebservices/StationCatalogService/StationCatalogServic"& _ 
            "e")>  _
        Public ReadOnly Property WRDBDataWeb_StoretStationCatalog_StationCatalogService() As String
            Get
                Return CType(Me("WRDBDataWeb_StoretStationCatalog_StationCatalogService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://hydrodb.uta.edu/nws_wgrfc_hourly_mpe/cuahsi_1_1.asmx")>  _
        Public ReadOnly Property WRDBDataWeb_edu_uta_hydrodb_WaterOneFlow() As String
            Get
                Return CType(Me("WRDBDataWeb_edu_uta_hydrodb_WaterOneFlow"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://hiscentral.cuahsi.org/webservices/hiscentral.asmx")>  _
        Public ReadOnly Property WRDBDataWeb_org_cuahsi_hiscentral_hiscentral() As String
            Get
                Return CType(Me("WRDBDataWeb_org_cuahsi_hiscentral_hiscentral"),String)
            End Get
        End Property
    End Class
End Namespace
