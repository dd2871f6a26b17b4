' Stand-in for the MapWindow 4 desktop host (MapWindow.Interfaces), which is not rebuilt: the plug-in
' interface and the host's toolbar, menus, docked panels, status bar and layer list, with only the
' members the plug-in 018 and 035 call. MapWin is a plain host object over a Form (no map drawing):
' the toolbar, menus and panels are real controls on it, and a click on a button or menu item raises
' ItemClicked, which the host hands to its plug-ins. Its project is only a file name.
Imports System.Windows.Forms

Namespace MapWindow.Interfaces

    Public Interface IPlugin
        ReadOnly Property Author As String
        ReadOnly Property BuildDate As String
        ReadOnly Property Description As String
        ReadOnly Property Name As String
        ReadOnly Property SerialNumber As String
        ReadOnly Property Version As String
        Sub Initialize(MapWin As IMapWin, ParentHandle As Integer)
        Sub ItemClicked(ItemName As String, ByRef Handled As Boolean)
        Sub LayerRemoved(Handle As Integer)
        Sub LayersAdded(Layers() As Layer)
        Sub LayersCleared()
        Sub LayerSelected(Handle As Integer)
        Sub LegendDoubleClick(Handle As Integer, Location As ClickLocation, ByRef Handled As Boolean)
        Sub LegendMouseDown(Handle As Integer, Button As Integer, Location As ClickLocation, ByRef Handled As Boolean)
        Sub LegendMouseUp(Handle As Integer, Button As Integer, Location As ClickLocation, ByRef Handled As Boolean)
        Sub MapDragFinished(Bounds As System.Drawing.Rectangle, ByRef Handled As Boolean)
        Sub MapExtentsChanged()
        Sub MapMouseDown(Button As Integer, Shift As Integer, x As Integer, y As Integer, ByRef Handled As Boolean)
        Sub MapMouseMove(ScreenX As Integer, ScreenY As Integer, ByRef Handled As Boolean)
        Sub MapMouseUp(Button As Integer, Shift As Integer, x As Integer, y As Integer, ByRef Handled As Boolean)
        Sub Message(msg As String, ByRef Handled As Boolean)
        Sub ProjectLoading(ProjectFile As String, SettingsString As String)
        Sub ProjectSaving(ProjectFile As String, ByRef SettingsString As String)
        Sub ShapesSelected(Handle As Integer, SelectInfo As SelectInfo)
        Sub Terminate()
    End Interface

    Public Interface IMapWin
        ReadOnly Property Toolbar As Toolbar
        ReadOnly Property Menus As Menus
        ReadOnly Property UIPanel As UIPanel
        ReadOnly Property Layers As Layers
        ReadOnly Property StatusBar As StatusBar
        ReadOnly Property Project As Project
    End Interface

    ''' <summary>The host's open project: its file (a project's data lie in the folder beside it).</summary>
    Public Class Project
        Public Property FileName As String = ""
    End Class

    ''' <summary>Where in the legend a click fell (passed to the legend events).</summary>
    Public Class ClickLocation
    End Class

    ''' <summary>The shapes selected on the map (passed to ShapesSelected).</summary>
    Public Class SelectInfo
    End Class

    ''' <summary>The host: its window's toolbar, menus, side panels, status bar and layers.</summary>
    Public Class MapWin
        Implements IMapWin

        ''' <summary>Raised when a toolbar button or menu item is clicked; the host hands it to its plug-ins.</summary>
        Public Event ItemClicked(ItemName As String)

        Public ReadOnly Property Form As Form
        Public ReadOnly Property Toolbar As Toolbar Implements IMapWin.Toolbar
        Public ReadOnly Property Menus As Menus Implements IMapWin.Menus
        Public ReadOnly Property UIPanel As UIPanel Implements IMapWin.UIPanel
        Public ReadOnly Property Layers As New Layers Implements IMapWin.Layers
        Public ReadOnly Property StatusBar As StatusBar Implements IMapWin.StatusBar
        Public ReadOnly Property Project As New Project Implements IMapWin.Project

        Public Sub New(HostForm As Form)
            Form = HostForm
            UIPanel = New UIPanel(Me)
            StatusBar = New StatusBar(Me)
            Toolbar = New Toolbar(Me)
            Menus = New Menus(Me)
        End Sub

        Friend Sub RaiseItemClicked(ItemName As String)
            RaiseEvent ItemClicked(ItemName)
        End Sub
    End Class

    Public Class ToolbarButton
        Friend ReadOnly Item As ToolStripButton

        Friend Sub New(Item As ToolStripButton)
            Me.Item = Item
        End Sub

        Public Property Pressed As Boolean
            Get
                Return Item.Checked
            End Get
            Set(value As Boolean)
                Item.Checked = value
            End Set
        End Property

        Public Property Picture As Object
            Get
                Return Item.Image
            End Get
            Set(value As Object)
                Item.Image = CType(value, System.Drawing.Image)
            End Set
        End Property

        Public Property Tooltip As String
            Get
                Return Item.ToolTipText
            End Get
            Set(value As String)
                Item.ToolTipText = value
            End Set
        End Property

        Public Property Description As String
    End Class

    Public Class Toolbar
        Private ReadOnly Host As MapWin
        Private ReadOnly Strip As New ToolStrip
        Private ReadOnly Buttons As New Dictionary(Of String, ToolbarButton)

        Friend Sub New(Host As MapWin)
            Me.Host = Host
            Host.Form.Controls.Add(Strip)
        End Sub

        ''' <summary>Adds a button named Name (shown as its text until it has a picture) after AfterItem, or last.</summary>
        Public Function AddButton(Name As String, Optional ParentToolbar As String = "", Optional AfterItem As String = "", Optional BeforeItem As String = "") As ToolbarButton
            ' ParentToolbar and BeforeItem are ignored, so every button goes on the one strip
            ' after AfterItem or last; MapWindow puts the button on the toolbar named by
            ' ParentToolbar.
            Dim item As New ToolStripButton(Name) With {.Name = Name, .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText}
            AddHandler item.Click, Sub() Host.RaiseItemClicked(Name)
            Dim after As Integer = If(AfterItem = "", -1, Strip.Items.IndexOfKey(AfterItem))
            If after < 0 Then Strip.Items.Add(item) Else Strip.Items.Insert(after + 1, item)
            Buttons(Name) = New ToolbarButton(item)
            Return Buttons(Name)
        End Function

        Public Function ButtonItem(Name As String) As ToolbarButton
            Dim button As ToolbarButton = Nothing
            Buttons.TryGetValue(Name, button)
            Return button
        End Function

        Public Sub RemoveButton(Name As String)
            Dim button As ToolbarButton = Nothing
            If Buttons.TryGetValue(Name, button) Then
                Strip.Items.Remove(button.Item)
                Buttons.Remove(Name)
            End If
        End Sub
    End Class

    Public Class MenuItem
        Friend ReadOnly Item As ToolStripMenuItem

        Friend Sub New(Item As ToolStripMenuItem)
            Me.Item = Item
        End Sub

        Public Property Checked As Boolean
            Get
                Return Item.Checked
            End Get
            Set(value As Boolean)
                Item.Checked = value
            End Set
        End Property

        Public ReadOnly Property NumSubItems As Integer
            Get
                Return Item.DropDownItems.Count
            End Get
        End Property
    End Class

    Public Class Menus
        Private ReadOnly Host As MapWin
        Private ReadOnly Strip As New MenuStrip
        Private ReadOnly Items As New Dictionary(Of String, MenuItem)

        Friend Sub New(Host As MapWin)
            Me.Host = Host
            Dim file As New ToolStripMenuItem("&File") With {.Name = "mnuFile"}
            Strip.Items.Add(file)
            Items(file.Name) = New MenuItem(file)
            Host.Form.Controls.Add(Strip)
            Host.Form.MainMenuStrip = Strip
        End Sub

        ''' <summary>The menu item named Name, or Nothing.</summary>
        Default Public ReadOnly Property Item(Name As String) As MenuItem
            Get
                Dim menu As MenuItem = Nothing
                Items.TryGetValue(Name, menu)
                Return menu
            End Get
        End Property

        ''' <summary>Adds the item Name under the menu Parent ("" for the menu bar), after the item AfterItem or last.</summary>
        Public Function AddMenu(Name As String, Parent As String, Text As String, Optional AfterItem As String = "") As MenuItem
            Dim menu As New ToolStripMenuItem(Text) With {.Name = Name}
            Dim list As ToolStripItemCollection = If(Parent = "", Strip.Items, Items(Parent).Item.DropDownItems)
            Dim after As Integer = If(AfterItem = "", -1, list.IndexOfKey(AfterItem))
            If after < 0 Then list.Add(menu) Else list.Insert(after + 1, menu)
            AddHandler menu.Click, Sub() If menu.DropDownItems.Count = 0 Then Host.RaiseItemClicked(Name)
            Items(Name) = New MenuItem(menu)
            Return Items(Name)
        End Function

        Public Function Remove(Name As String) As Boolean
            Dim menu As MenuItem = Item(Name)
            If menu Is Nothing Then Return False
            menu.Item.Owner.Items.Remove(menu.Item)
            Return Items.Remove(Name)
        End Function
    End Class

    ''' <summary>Panels docked at a side of the host window, by name.</summary>
    Public Class UIPanel
        Private ReadOnly Host As MapWin
        Private ReadOnly Panels As New Dictionary(Of String, Panel)

        Friend Sub New(Host As MapWin)
            Me.Host = Host
        End Sub

        Public Function CreatePanel(Caption As String, DockStyle As DockStyle) As Panel
            Dim pnl As New Panel With {.Name = Caption, .Dock = DockStyle, .Width = Host.Form.ClientSize.Width * 2 \ 3, .Height = Host.Form.ClientSize.Height \ 2}
            Host.Form.Controls.Add(pnl)
            pnl.BringToFront()
            Panels(Caption) = pnl
            Return pnl
        End Function

        Public Sub SetPanelVisible(Caption As String, Visible As Boolean)
            Panels(Caption).Visible = Visible
        End Sub

        Public Sub DeletePanel(Caption As String)
            Dim pnl As Panel = Nothing
            If Panels.TryGetValue(Caption, pnl) Then
                Host.Form.Controls.Remove(pnl)
                pnl.Dispose()
                Panels.Remove(Caption)
            End If
        End Sub
    End Class

    Public Class StatusBarItem
        Friend ReadOnly Label As ToolStripStatusLabel

        Friend Sub New(Label As ToolStripStatusLabel)
            Me.Label = Label
        End Sub

        Public Property Text As String
            Get
                Return Label.Text
            End Get
            Set(value As String)
                Label.Text = value
            End Set
        End Property
    End Class

    ''' <summary>The host's status bar: three text panels and a progress bar.</summary>
    Public Class StatusBar
        Private ReadOnly Strip As New StatusStrip
        Private ReadOnly Progress As New ToolStripProgressBar With {.Visible = False}
        Private ReadOnly Items As New List(Of StatusBarItem)

        Friend Sub New(Host As MapWin)
            ' Exactly three panels are made, and no member adds more, so an Index above 2 throws;
            ' MapWindow's status bar lets plug-ins add their own panels.
            For i As Integer = 0 To 2
                Dim label As New ToolStripStatusLabel With {.Spring = (i = 2), .TextAlign = Drawing.ContentAlignment.MiddleLeft}
                Strip.Items.Add(label)
                Items.Add(New StatusBarItem(label))
            Next
            Strip.Items.Add(Progress)
            Host.Form.Controls.Add(Strip)
        End Sub

        Default Public ReadOnly Property Item(Index As Integer) As StatusBarItem
            Get
                Return Items(Index)
            End Get
        End Property

        Public Property ShowProgressBar As Boolean
            Get
                Return Progress.Visible
            End Get
            Set(value As Boolean)
                Progress.Visible = value
            End Set
        End Property

        Public Property ProgressBarValue As Integer
            Get
                Return Progress.Value
            End Get
            Set(value As Integer)
                Progress.Value = Math.Max(0, Math.Min(100, value))
            End Set
        End Property
    End Class

End Namespace
