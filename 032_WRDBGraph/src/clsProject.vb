''' <summary>
''' Three classes form a tree of data: a branch keys its stations by string, and each station keys
''' its parameters by string. Each parameter carries four lists of measured and simulated station
''' and parameter names, plus a depth range. Clone at every level builds a new object and calls
''' Clone on each child, so the result is a deep copy. Adding, removing or replacing entries in the
''' copy's dictionaries or lists leaves the original untouched. Dictionary keys are copied as they
''' stand rather than rebuilt from each child's Name, so a key that differs from its child's Name
''' survives cloning.
''' </summary>
Friend Class clsBranch

    Friend Property Name As String

    Friend Property dictStations As Dictionary(Of String, clsStation)
    Friend Sub New(ByVal BranchName As String)
        Name = BranchName
        dictStations = New Dictionary(Of String, clsStation)

    End Sub
    Friend Function Clone() As clsBranch

        Dim NewBranch As New clsBranch(Name)
        With NewBranch
            .dictStations = New Dictionary(Of String, clsStation)
            For Each stationPair As KeyValuePair(Of String, clsStation) In dictStations
                .dictStations.Add(stationPair.Key, stationPair.Value.Clone)
            Next

        End With
        Return NewBranch
    End Function

End Class
Friend Class clsStation

    Friend Property Name As String
    Friend Property Length As Double

    Friend Property dictParameters As Dictionary(Of String, clsParameter)

    Friend Sub New(ByVal StationName As String)
        Name = StationName
        dictParameters = New Dictionary(Of String, clsParameter)

    End Sub

    Friend Function Clone() As clsStation

        Dim NewStation As New clsStation(Name)
        With NewStation
            ' The constructor only sets Name, so Length must be copied here or the clone would
            ' read zero.
            .Length = Length
            .dictParameters = New Dictionary(Of String, clsParameter)
            For Each parameterPair As KeyValuePair(Of String, clsParameter) In dictParameters
                .dictParameters.Add(parameterPair.Key, parameterPair.Value.Clone)
            Next

        End With
        Return NewStation
    End Function

End Class
Friend Class clsParameter

    Friend Property Name As String
    Friend Property lstStationsMeas As List(Of String)
    Friend Property lstParametersMeas As List(Of String)
    Friend Property lstStationsSim As List(Of String)
    Friend Property lstParametersSim As List(Of String)
    Friend Property MinDepth As Double
    Friend Property MaxDepth As Double

    ''' <summary>
    ''' All four lists start empty rather than Nothing, so Clone and callers can add to them or read
    ''' Count without a null check.
    ''' </summary>
    Friend Sub New(ByVal ParmName As String)
        Me.Name = ParmName
        lstStationsMeas = New List(Of String)
        lstParametersMeas = New List(Of String)
        lstStationsSim = New List(Of String)
        lstParametersSim = New List(Of String)

        ' With the bounds at the extremes of Double, any depth value lies inside the range until a
        ' caller narrows it.
        MinDepth = Double.MinValue
        MaxDepth = Double.MaxValue
    End Sub
    Friend Function Clone() As clsParameter

        Dim newParameter As New clsParameter(Name)
        ' GetRange(0, Count) yields a new list holding the same strings, so the clone gets its own
        ' list; an empty source gives Count 0 and an empty copy.
        newParameter.lstStationsMeas.AddRange(lstStationsMeas.GetRange(0, lstStationsMeas.Count))
        newParameter.lstParametersMeas.AddRange(lstParametersMeas.GetRange(0, lstParametersMeas.Count))
        newParameter.lstStationsSim.AddRange(lstStationsSim.GetRange(0, lstStationsSim.Count))
        newParameter.lstParametersSim.AddRange(lstParametersSim.GetRange(0, lstParametersSim.Count))
        newParameter.MinDepth = MinDepth
        newParameter.MaxDepth = MaxDepth
        Return newParameter
    End Function
End Class
