''' <summary>
''' Holds a time series of single-precision values keyed and sorted by date, and estimates values at
''' dates between keys. Interpolate caches the key list on first use and binary-searches it. Exact
''' matches return the stored value, and dates outside the range clamp to the end values.
''' </summary>
Friend Class InterpTimeSeries
    Inherits SortedList(Of Date, Single)

    Enum enumOperation
        None
        Mean
        GeoMean
        Median
        Sum
        Interpolate
    End Enum
    Enum enumAggregate
        None
        Hour
        Day
        Week
        Month
        CalendarYear
        WaterYear
        ClimaticYear
        Growing
    End Enum

    Private keyList As List(Of Date) = Nothing

    Friend Function Interpolate(ByVal DateLookup As Date) As Single
        If keyList Is Nothing Then keyList = Me.Keys.ToList

        Dim iPos As Integer = keyList.BinarySearch(DateLookup)
        If (iPos >= 0) Then Return MyBase.Values.Item(iPos)

        'Binary search by default returns the two's complement of last visited pos
        iPos = (iPos Xor -1) - 1 'and thus we can vist ~pos to obtain last visisted

        If (MyBase.Count = 1) Then Return MyBase.Values.Item(0)
        If (iPos = -1) Then Return MyBase.Values.Item(0)
        If (iPos = MyBase.Count - 1) Then Return MyBase.Values.Item(iPos)

        Dim dLow As Double = MyBase.Values.Item(iPos)

        ' This is linear interpolation by elapsed days. For example, with 10 on day 1 and 20 on
        ' day 3, a lookup on day 2 gives 1 × 10 / 2 = 5, so the result is 15.
        Dim dFrac As Double = DateLookup.Subtract(MyBase.Keys(iPos)).TotalDays * (MyBase.Values.Item(iPos + 1) - MyBase.Values.Item(iPos)) / MyBase.Keys(iPos + 1).Subtract(MyBase.Keys(iPos)).TotalDays

        Return CSng(dLow + dFrac)

    End Function

End Class
