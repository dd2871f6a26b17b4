''' <summary>
''' Splitter visual style names and four collapse/expand states, numbered 0 to 3.
''' </summary>
Public Enum VisualStyles
    Mozilla
    XP
    Win9x
    DoubleDots
    Lines
    TSE
End Enum
Public Enum SplitterState
    Collapsed = 0
    Expanding = 1
    Expanded = 2
    Collapsing = 3
End Enum
