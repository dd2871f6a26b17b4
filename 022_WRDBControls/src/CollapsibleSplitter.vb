''' <summary>
''' A SplitContainer whose fixed panel (Panel1 unless FixedPanel is Panel2) can be collapsed and
''' expanded again, from code or by ToggleState; ExpandedDistance is the splitter distance it comes
''' back to. VisualStyle and the animation settings are kept for the designer; the change is made
''' at once.
''' </summary>
Public Class CollapsibleSplitter
    Inherits SplitContainer

    Private m_ExpandedDistance As Integer = 100

    Public Property VisualStyle As VisualStyles = VisualStyles.Mozilla
    Public Property UseAnimations As Boolean
    Public Property AnimationStep As Integer = 20
    Public Property AnimationDelay As Integer = 20

    Public Property IsCollapsed As Boolean
        Get
            Return If(FixedPanel = FixedPanel.Panel2, Panel2Collapsed, Panel1Collapsed)
        End Get
        Set(value As Boolean)
            If value = IsCollapsed Then Exit Property
            If FixedPanel = FixedPanel.Panel2 Then Panel2Collapsed = value Else Panel1Collapsed = value
            If Not value Then SplitterDistance = m_ExpandedDistance
        End Set
    End Property

    Public Property ExpandedDistance As Integer
        Get
            Return If(IsCollapsed, m_ExpandedDistance, SplitterDistance)
        End Get
        Set(value As Integer)
            m_ExpandedDistance = value
            If Not IsCollapsed AndAlso value > 0 Then SplitterDistance = value
        End Set
    End Property

    Public ReadOnly Property SplitterState As SplitterState
        Get
            Return If(IsCollapsed, SplitterState.Collapsed, SplitterState.Expanded)
        End Get
    End Property

    ''' <summary>
    ''' Collapses an expanded panel or expands a collapsed one, and raises SplitterMoved.
    ''' </summary>
    Public Sub ToggleState()
        If Not IsCollapsed Then m_ExpandedDistance = SplitterDistance
        IsCollapsed = Not IsCollapsed
        OnSplitterMoved(New SplitterEventArgs(0, 0, SplitterDistance, 0))
    End Sub
End Class
