' Holds module-level state for the GIS assembly; the project and graph engine are Friend so forms
' such as the options dialog can read them.
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports DotSpatial.Data
Imports DotSpatial.Controls
Imports WRDB.Project
Imports WRDB.Data
Imports WRKML
Imports WRDB.Providers
Imports DotSpatial.Data.Forms

Public Module modGIS

    Friend WRDBProject As clsProject
    Friend WRDBGraph As WRDB.Graph.clsGraphEngine
    Private AccessUri() As WRDB.Providers.InternetAccessUri
    Private cwmsDataProvider As WRDB.Providers.clsCwmsDataProvider

End Module
