' Declares what a GIS viewer must offer: one ShowGIS overload opens a station list over a basemap
' in a given mode, and another opens a GIS file, with a flag to reload the last one.
Imports System.Windows.Forms

Public Interface clsGIS


    ''' <summary>
    ''' The chosen mode tells the viewer whether to display, select, animate or output stations, or
    ''' work with areas and polygons.
    ''' </summary>
    Enum enumMode
        DisplayStations
        SelectStations
        OutputData
        Animate
        AreaOfInterest
        StationsList
        SelectPolygons
    End Enum

    '----------------------------------------------------------------------------------------
    Sub ShowGIS(ByVal OwnerForm As Form, ByVal Mode As enumMode, ByVal StationList As List(Of String), ByVal Basemap As String)
    '----------------------------------------------------------------------------------------

    Sub ShowGIS(ByVal OwnerForm As Form, ByVal GisFile As String, ByVal LoadLast As Boolean)
    '----------------------------------------------------------------------------------------

End Interface
