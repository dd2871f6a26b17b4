' Stand-in for the atcData library, which is not to be had here: the time series, data set and
' attribute classes with only the members that 014 clsDataHBN uses.

Namespace atcData

    ''' <summary>Named attributes of a data set (Scenario, Location, Constituent, ID, ...).</summary>
    Public Class atcDataAttributes
        Private ReadOnly mValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Function GetValue(name As String) As Object
            Dim value As Object = Nothing
            mValues.TryGetValue(name, value)
            Return value
        End Function

        Public Sub SetValue(name As String, value As Object)
            mValues(name) = value
        End Sub
    End Class

    Public Class atcDataSet
        Public ReadOnly Property Attributes As New atcDataAttributes
    End Class

    ''' <summary>
    ''' A series of values: Value(0) is undefined and Value(i) belongs to the interval that ends at
    ''' Dates.Value(i), so Dates.Value(0) is the start of the first interval. Dates are OLE automation dates.
    ''' </summary>
    Public Class atcTimeseries
        Inherits atcDataSet

        Private ReadOnly mValues As List(Of Double)

        Public Sub New(values As List(Of Double), Optional dates As atcTimeseries = Nothing)
            mValues = values
            Me.Dates = dates
        End Sub

        Public ReadOnly Property Dates As atcTimeseries

        Public ReadOnly Property numValues As Integer
            Get
                Return mValues.Count - 1
            End Get
        End Property

        Public ReadOnly Property Value(index As Integer) As Double
            Get
                Return mValues(index)
            End Get
        End Property
    End Class

End Namespace
