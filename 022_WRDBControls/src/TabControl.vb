' Extends the standard tab control so its tab strip can be hidden, letting pages fill the whole
' control. HideTabs drives two other members. Multiline is pinned to True while tabs are hidden.
' DisplayRectangle switches from a rectangle inset by the computed tab-strip thickness to the full
' control bounds.
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
<ToolboxBitmap(GetType(System.Windows.Forms.TabControl))> Public Class TabControl
    Inherits System.Windows.Forms.TabControl

    Private m_HideTabs As Boolean

    <DefaultValue(False), RefreshProperties(RefreshProperties.All)> _
    Public Property HideTabs() As Boolean
        Get
            Return m_HideTabs
        End Get

        Set(ByVal Value As Boolean)
            ' Only a real change forces Multiline and calls UpdateStyles, so the control
            ' re-applies its styles.
            If m_HideTabs <> Value Then
                m_HideTabs = Value
                If Value = True Then
                    Me.Multiline = True
                End If
                UpdateStyles()
            End If
        End Set
    End Property

    <RefreshProperties(RefreshProperties.All)> _
    Public Overloads Property Multiline() As Boolean
        Get
            ' While tabs are hidden this reports True whatever the base value is, and the setter
            ' ignores False; because Overloads shadows the base member, calls made through a base
            ' TabControl reference bypass this.
            If Me.HideTabs = True Then
                Return True
            Else
                Return MyBase.Multiline
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.HideTabs = True Then
                MyBase.Multiline = True
            Else
                MyBase.Multiline = Value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property DisplayRectangle() As Rectangle
        Get
            Dim rect As Rectangle

            If Me.HideTabs = True Then
                rect = New Rectangle(0, 0, Width, Height)
            Else
                Dim tabStripHeight As Integer
                Dim tabHeight As Integer

                ' Top and Bottom are the two lowest TabAlignment values; for side tabs ItemSize is
                ' rotated, so its Width is the strip thickness.
                If Me.Alignment <= TabAlignment.Bottom Then
                    tabHeight = Me.ItemSize.Height
                Else
                    tabHeight = Me.ItemSize.Width
                End If
                ' Example: an ItemSize height of 18 with 2 rows gives 5 + 36 = 41 for Normal tabs,
                ' or (3 + 18) * 2 = 42 for buttons.
                If Me.Appearance = System.Windows.Forms.TabAppearance.Normal Then
                    tabStripHeight = 5 + tabHeight * Me.RowCount
                Else
                    tabStripHeight = (3 + tabHeight) * Me.RowCount
                End If

                ' Pages are inset 4 pixels on each side the strip does not occupy; with a 41-pixel
                ' strip on Top, a 200x150 control yields (4, 41, 192, 105).
                Select Case Me.Alignment
                    Case TabAlignment.Top
                        rect = New Rectangle(4, tabStripHeight, Me.Width - 8, Me.Height - tabStripHeight - 4)
                    Case TabAlignment.Bottom
                        rect = New Rectangle(4, 4, Me.Width - 8, Me.Height - tabStripHeight - 4)
                    Case TabAlignment.Left
                        rect = New Rectangle(tabStripHeight, 4, Me.Width - tabStripHeight - 4, Me.Height - 8)
                    Case TabAlignment.Right
                        rect = New Rectangle(4, 4, Me.Width - tabStripHeight - 4, Me.Height - 8)
                End Select
            End If
            Return rect
        End Get
    End Property
End Class
