' Declares what a graphing component must offer. The ShowGraph overloads open a graph from a
' project table and SQL query, from a saved graph file, or from a BMD file, each given a graph
' type. The AddSeries overloads add a station parameter series or a dated branch profile.
Imports System.Windows.Forms

Public Interface clsGraph

    Enum enumGraphType
        TimeSeries
        Profile
        Depth
        Width
        Scatter
        Histogram
        Probability
        FlowDuration
    End Enum

    Sub ShowGraph(ByVal OwnerForm As Form, ByVal ProjectName As String, ByVal TableName As String, ByVal GraphType As enumGraphType, ByVal BypassManageSeries As Boolean, ByVal SqlString As String)
    Sub ShowGraph(Optional ByVal OwnerForm As Form = Nothing, Optional ByVal GraphFile As String = "", Optional ByVal LoadLast As Boolean = False, Optional ByVal FormCaption As String = "WRDB Graph")
    Sub ShowGraph(ByVal OwnerForm As Form, ByVal BMDFile As String, ByVal GraphType As enumGraphType, ByVal BypassManageSeries As Boolean, Optional ByVal FormCaption As String = "WRDB Graph")
    Sub AddSeries(ByVal StationID As String, ByVal PCode As String, Optional ByVal DepthPCode As String = "Depth")
    ''' <summary>
    ''' The profile dictionary keys each station ID by a numeric position along the branch.
    ''' </summary>
    Sub AddSeries(ByVal BranchID As String, ByVal dictProfile As Dictionary(Of Double, String), ByVal PCode As String, ByVal DateTime As Date)

End Interface
