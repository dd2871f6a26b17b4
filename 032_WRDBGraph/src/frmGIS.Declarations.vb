' Declares the GIS form's shared state: an operating-mode record, the enumerations for fields,
' modes, aggregation, display, time units and thresholds, and a record that holds animation
' settings. structMode.Initialize sets every mode flag from a single enumMode value, so it must
' run before those flags are read.
Imports MapWinGIS
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.Tables
Imports WRDB.Views
Imports WRDB.DataTools.Filtering

Partial Public Class frmGIS
    Inherits Form

    Partial Private Structure structMode
        Dim LastSettingsFilename As String

        Dim DataItemsVisible As Boolean
        Dim AllowAnimation As Boolean
        Dim AllowStationSelection As Boolean
        Dim DisplayCoordsByType As Boolean
        Dim SelectStationsFromDataTable As Boolean
        Dim DataTableName As String

        ''' <summary>
        ''' The settings file name is the directory plus a backslash and LastAnim.GIS in Animate
        ''' mode, or LastGIS.GIS in any other mode. For example, Output mode sets AllowAnimation and
        ''' SelectStationsFromDataTable to True, sets the other three flags to False, and uses
        ''' TempData as the table.
        ''' </summary>
        Sub Initialize(ByVal WRDBShapeDirectory As String, ByVal Mode As enumMode)
            LastSettingsFilename = WRDBShapeDirectory & IIf(Mode = enumMode.Animate, "\LastAnim.GIS", "\LastGIS.GIS")

            DataItemsVisible = (Mode = enumMode.Animate)
            ' Or does not short-circuit, but with plain Boolean comparisons it gives the same
            ' result as OrElse.
            AllowAnimation = (Mode = enumMode.Animate Or Mode = enumMode.Output)
            AllowStationSelection = (Mode = enumMode.Select Or Mode = enumMode.Stations)
            DisplayCoordsByType = (Mode = enumMode.Display Or Mode = enumMode.Select)
            If Mode = enumMode.Select Then
                ' Only Select mode reads the project's active table, by its full name; all other
                ' modes use TempData.
                DataTableName = WRDBProject.FullTableName(ActiveTableName)
            Else
                DataTableName = TempData
            End If
            ' Output mode always takes stations from the data table, while Select mode does so
            ' only when the project's GisQuickTable is False.
            SelectStationsFromDataTable = (Mode = enumMode.Output OrElse (Mode = enumMode.Select AndAlso Not WRDBProject.GisQuickTable))
        End Sub
    End Structure

    Private Enum enumField
        ID
        Name
        Type
        Freq
        Lat
        Lon
        Elev
        Branch
        Reach
        RMile
        Area
        Agency
        RefID
        Remarks
        Other
        HUC
    End Enum

    Public Enum enumMode
        Display
        [Select]
        Output
        Animate
        AreaOfInterest
        Stations
    End Enum

    Private Enum enumAggregate
        POR
        None
        Month
        Growing
        Annual
    End Enum

    Private Enum enumDisplay
        None
        NumResult
        MinResult
        MaxResult
        AvgResult
    End Enum

    Private Enum enumTimeUnits
        Minute
        Hour
        Day
        Month
        Year
    End Enum

    Friend Enum enumThreshold
        None
        ColorAbove
        ColorBelow
    End Enum

    Private Structure structAnimate
        Dim dsData As WRDB.DataSource.clsData
        Dim DataLayer As String
        Dim DataField As String
        Dim StationList As List(Of String)
        Dim DataHandle As Integer

        Dim MinDate As Date
        Dim MaxDate As Date
        Dim ThisDate As Date
        Dim NextDate As Date

        Dim MinValue As Double
        Dim MaxValue As Double

        Dim MinNum As Integer
        Dim MaxNum As Integer

        Dim TimeStep As Double
        Dim TimeUnits As enumTimeUnits

        Dim Speed As Integer

        Dim Colors() As Color
        Dim InvertColor As Boolean

        Dim ThresholdType As enumThreshold
        Dim ThresholdValue As Double
    End Structure

End Class
