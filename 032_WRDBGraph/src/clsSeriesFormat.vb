' Two settings classes are shaped for editing in a property grid, and this import supplies the
' DisplayName, Category and Description attributes that control how each property is shown. The
' numeric prefix in every display name fixes the order within its category, since the grid sorts
' names as text. clsSeriesFormat pairs station and parameter filter patterns with styling for
' measured data, drawn as symbols, and simulated data, drawn as lines. clsSeriesGroup pairs the
' same two kinds of filter with the group name used when series are gathered into groups.
Imports System.ComponentModel

''' <summary>
''' Determines the formatting to be used to graph one series.
''' </summary>
Friend Class clsSeriesFormat



    ''' <summary>
    ''' Defaults give blank filters, blank legend suffixes, filled red circles of size 4 for
    ''' measured data, and a solid blue line of width zero for simulated data.
    ''' </summary>
    Sub New()
        '========================================================================================================

        StationFilter = ""
        ParameterFilter = ""
        '========================================================================================================
        LegendSuffixMeasured = ""
        ' The symbol and line enums belong to clsSeries, so the values allowed here follow that
        ' type.
        SymbolType = clsSeries.enumSymbolType.Circle
        SymbolBorderColor = Color.Red
        SymbolFillColor = Color.Red
        ' The literal 4.0 is a Double and is narrowed to Single on assignment.
        SymbolSize = 4.0
        SymbolFill = True
        '========================================================================================================
        LegendSuffixSimulated = ""
        LineColor = Color.Blue
        LineType = clsSeries.enumLineType.Solid
        LineWidth = 0.0

    End Sub


    ''' <summary>
    ''' Station and parameter filters are stored as raw pattern text, and the asterisk stands for
    ''' any run of characters at the start or end.
    ''' </summary>
    <DisplayName("1. Station Filter")>
    <Category("Filters")>
    <Description("This is the string used to determine which Aggregate Stations will use this format (e.g., ""*K=3"" will match only those stations whose name ends with ""K=3""); leave blank to match all")>
    Public Property StationFilter As String


    <DisplayName("2. Parameter Filter")>
    <Category("Filters")>
    <Description("This is the string used to determine which Aggregate Parameters will use this format (e.g., ""*K=3"" will match only those stations whose name ends with ""K=3""); leave blank to match all")>
    Public Property ParameterFilter As String

    <DisplayName("1. Series Name Suffix")>
    <Category("Measured Data")>
    <Description("The suffix that will be appended to the legend for measured data")>
    Public Property LegendSuffixMeasured As String

    <DisplayName("2. Symbol Type")>
    <Category("Measured Data")>
    <Description("The type of symbol used to plot measured data")>
    Public Property SymbolType As clsSeries.enumSymbolType

    <DisplayName("3. Symbol Border Color")>
    <Category("Measured Data")>
    <Description("The symbol border color used to plot measured data")>
    Public Property SymbolBorderColor As Color

    <DisplayName("4. Symbol Fill Color")>
    <Category("Measured Data")>
    <Description("The symbol fill color used to plot measured data (when Solid Fill is true)")>
    Public Property SymbolFillColor As Color

    <DisplayName("5. Symbol Size")>
    <Category("Measured Data")>
    <Description("The symbol size (in points) used to plot measured data")>
    Public Property SymbolSize As Single

    <DisplayName("6. Solid Fill?")>
    <Category("Measured Data")>
    <Description("Is the symbol filled?")>
    Public Property SymbolFill As Boolean

    <DisplayName("1. Series Name Suffix")>
    <Category("Simulated Data")>
    <Description("The suffix that will be appended to the legend for simulated data")>
    Public Property LegendSuffixSimulated As String

    <DisplayName("2. Line Color")>
    <Category("Simulated Data")>
    <Description("The color of lines used to plot simulated data")>
    Public Property LineColor As Color

    <DisplayName("3. Line Type")>
    <Category("Simulated Data")>
    <Description("The type of lines used to plot simulated data")>
    Public Property LineType As clsSeries.enumLineType

    <DisplayName("4. Line Thickness")>
    <Category("Simulated Data")>
    <Description("The line width (in points) used to plot simulated data")>
    Public Property LineWidth As Single


End Class

''' <summary>
''' Determines the assignment of series to groups in a series order
''' </summary>
Friend Class clsSeriesGroup


    ''' <summary>
    ''' Every argument is assigned, so calling New with no arguments leaves GroupName empty, and the
    ''' "New Group" initializer on the property never survives construction.
    ''' </summary>
    Sub New(Optional ByVal NewGroupName As String = "",
            Optional ByVal NewStationFilter As String = "",
            Optional ByVal NewParameterFilter As String = "")
        GroupName = NewGroupName
        StationFilter = NewStationFilter
        ParameterFilter = NewParameterFilter
    End Sub

    ''' <summary>
    ''' Filters default to empty strings rather than Nothing, so string operations on them need no
    ''' null check after construction.
    ''' </summary>
    <DisplayName("1. Station Filter")>
    <Category("Filters")>
    <Description("This is the string used to determine which Aggregate Stations will use be assigned to this group (e.g., ""I=2  J=4*"" will match only those stations whose name starts with ""I=2  J=4"")")>
    Public Property StationFilter As String = ""


    <DisplayName("2. Parameter Filter")>
    <Category("Filters")>
    <Description("This is the string used to determine which Aggregate Parameters will use be assigned to this group (e.g., ""*Salt*"" will match only those parameters whose name contains ""Salt"")")>
    Public Property ParameterFilter As String = ""

    ''' <summary>
    ''' Category "Name" sorts ahead of "Filters" only when the grid orders categories
    ''' alphabetically, and the "1." prefix orders the property only within its own category.
    ''' </summary>
    <DisplayName("1. Group Name")>
    <Category("Name")>
    <Description("The name of the group that will be used as the Station ID in the graph title when built")>
    Public Property GroupName As String = "New Group"
End Class
