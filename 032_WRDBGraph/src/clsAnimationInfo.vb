''' <summary>
''' Holds the animation settings of one graph tab and sets their defaults in the constructor. Speed
''' is clamped when written and TimeStep is substituted when read; every other property stores and
''' returns its value unchanged.
''' </summary>
Friend Class clsAnimationInfo
   Public Sub New()
      ' Assigned through the property, so even the default passes through the 1 to 7 clamp.
      Me.Speed = 3
      Me.ToolbarVisible = False
      Me.NumIntervals = 8
      Me.TimeWindow = enumTimeWindow.None
      Me.AggregationPeriod = enumAggregationPeriod.None
   End Sub

   Friend Property DateTime() As Date

   Friend Property MaxDate() As Date
   Friend Property MinDate() As Date
   Friend Property NodeNum() As Integer
   Friend Property MaxNode() As Integer
   Friend Property NumIntervals() As Integer
   Private _Speed As Integer
   Friend Property Speed() As Integer
      Get
         Return _Speed
      End Get
      Set(ByVal value As Integer)
         ' Keeps speed within 1 to 7: a value of 0 is stored as 1, and 10 is stored as 7.
         _Speed = Math.Min(7, Math.Max(1, value))
      End Set
   End Property
   Private _TimeStep As Integer
   Friend Property TimeStep() As Integer
      Get
         ' An unset step (the field's zero default) or an explicit 0 reads back as 1. Negative
         ' values pass through unchanged.
         Return IIf(_TimeStep = 0, 1, _TimeStep)
      End Get
      Set(ByVal value As Integer)
         _TimeStep = value
      End Set
   End Property
   Private _TimeWindow As enumTimeWindow
   Friend Property TimeWindow() As enumTimeWindow
      Get
         Return _TimeWindow
      End Get
      Set(ByVal value As enumTimeWindow)
         _TimeWindow = value
      End Set
   End Property
   Private _AggregationPeriod As enumAggregationPeriod
   Friend Property AggregationPeriod() As enumAggregationPeriod
      Get
         Return _AggregationPeriod
      End Get
      Set(ByVal value As enumAggregationPeriod)
         _AggregationPeriod = value
      End Set
   End Property
   Private _ToolbarVisible As Boolean
   Friend Property ToolbarVisible() As Boolean
      Get
         Return _ToolbarVisible
      End Get
      Set(ByVal value As Boolean)
         _ToolbarVisible = value
      End Set
   End Property
   Private _DepthVariable As String
   Friend Property DepthVariable() As String
      Get
         Return _DepthVariable
      End Get
      Set(ByVal value As String)
         _DepthVariable = value
      End Set
   End Property
End Class
