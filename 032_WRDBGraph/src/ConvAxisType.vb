' Builds the drop-down list of axis scale types a property grid shows, narrowed by whether the
' current axis is the X axis and by the graph type, and turns chosen text back into an
' enumScaleType. GetStandardValues reads clsGraphTab.CurrentAxisType and _GraphType, so both must
' be set before the list is requested.
Imports System.ComponentModel
Imports ZedGraph

Friend Class ConvAxisType
	Inherits StringConverter

	Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
		Dim values As New List(Of clsAxis.enumScaleType)

		' Any axis other than XAxis uses the Else branch. Example: a TimeSeries X axis offers the
		' three date scales, while its other axis offers Linear and Log.
		If clsGraphTab.CurrentAxisType = enumAxisType.XAxis Then
			' A graph type named in no Case adds nothing and yields an empty list.
			Select Case _GraphType
				Case enumGraphType.TimeSeries
					values.Add(clsAxis.enumScaleType.Date)
					values.Add(clsAxis.enumScaleType.Date_Adaptive)
					values.Add(clsAxis.enumScaleType.Date_Julian)
				Case enumGraphType.Depth, enumGraphType.Scatter
					values.Add(clsAxis.enumScaleType.Linear)
					values.Add(clsAxis.enumScaleType.Log)
				Case enumGraphType.Profile, enumGraphType.Width, enumGraphType.Histogram
					values.Add(clsAxis.enumScaleType.Linear)
				Case enumGraphType.Probability
					values.Add(clsAxis.enumScaleType.Probability)
				Case enumGraphType.FlowDuration
					values.Add(clsAxis.enumScaleType.Linear)
			End Select
		Else
			Select Case _GraphType
				Case enumGraphType.TimeSeries, enumGraphType.Profile, enumGraphType.Width,
					enumGraphType.Scatter, enumGraphType.Probability, enumGraphType.FlowDuration
					values.Add(clsAxis.enumScaleType.Linear)
					values.Add(clsAxis.enumScaleType.Log)
				Case enumGraphType.Depth, enumGraphType.Histogram
					values.Add(clsAxis.enumScaleType.Linear)
			End Select
		End If

		Return New StandardValuesCollection(values)
	End Function

	Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
		' GetStandardValuesExclusive is not overridden, so typed text is still accepted and passes
		' through ConvertFrom.
		Return True
	End Function

	Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
		If sourceType Is GetType(String) Then Return True
		Return MyBase.CanConvertFrom(context, sourceType)
	End Function

	Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
		If value.GetType Is GetType(String) Then
			Dim scaleType As clsAxis.enumScaleType
			' Text that is not an enumScaleType member name falls back to Linear instead of
			' raising an error.
			If ([Enum].TryParse(Of clsAxis.enumScaleType)(CStr(value), scaleType)) Then Return scaleType
			Return clsAxis.enumScaleType.Linear
		End If
		Return MyBase.ConvertFrom(context, culture, value)
	End Function
End Class
