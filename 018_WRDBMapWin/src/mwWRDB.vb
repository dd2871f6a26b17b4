' A MapWindow plugin that loads the Water Resources Database library from disk at run time and
' docks its main form's controls into a MapWindow side panel, toggled by one toolbar button or
' menu item. Initialize stores the host and adds the menu and button. ItemClicked either tears the
' panel down or loads the library and builds the panel. The toolbar button's pressed state is the
' only on/off flag: map extent, mouse-move and selection events reach the library only while it is
' pressed. Terminate closes the form and panel if active, then removes the button and menus.
Option Strict On
Option Explicit On

Imports MapWindow
Imports MapWindow.Interfaces
Imports System
Imports System.Drawing.Bitmap
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports atcMwGisUtility

Imports WRDB.Interfaces
Imports System.Diagnostics.FileVersionInfo
Imports System.CLSCompliant
Imports atcData.atcDataManager
Imports atcData

Public Class mwWRDB
    Implements MapWindow.Interfaces.IPlugin

    ''' <summary>
    ''' Set in Initialize; every other member dereferences it, so Initialize must run before any of
    ''' them.
    ''' </summary>
    Dim pMapWin As MapWindow.Interfaces.IMapWin

    ''' <summary>
    ''' Stays Nothing until an activation succeeds in ItemClicked; calls through it are gated by the
    ''' button's pressed state rather than by a Nothing check.
    ''' </summary>
    Private WithEvents WRDB As clsWRDB
#Region " Constants "
    ''' <summary>
    ''' Also used as the bitmap resource name in AddButton, giving the resource
    ''' "WRDB.MapWin.WRDB.bmp".
    ''' </summary>
    Friend Const REGAPP As String = "WRDB"
#End Region

#Region " IPlugin members "
    'the author of this plugin, this will be displayed on the plugin configuration dialog
    Public ReadOnly Property Author() As String Implements MapWindow.Interfaces.IPlugin.Author
        Get
            Return "Jane Doe; Example Water Services"
        End Get
    End Property

    'the a string containing the date that this plugin was built
    Public ReadOnly Property BuildDate() As String Implements MapWindow.Interfaces.IPlugin.BuildDate
        Get
            ' Reports the assembly file's last write time, formatted by CStr with the current
            ' culture.
            Return CStr(IO.File.GetLastWriteTime(MyBase.GetType.Assembly.Location))
        End Get
    End Property

    'a string describing what this plugin does..
    Public ReadOnly Property Description() As String Implements MapWindow.Interfaces.IPlugin.Description
        Get
            Return "An interface for providing full functionality of the Water Resources Database client."
        End Get
    End Property

    'called when your plugin is loaded, this is where you would add your menus and toolbar buttons
    <CLSCompliant(False)>
    Public Sub Initialize(ByVal MapWin As MapWindow.Interfaces.IMapWin, ByVal ParentHandle As Integer) Implements MapWindow.Interfaces.IPlugin.Initialize
        'Save the MapWin object 
        pMapWin = MapWin

        ' Points the shared GIS utility library at this host so its calls act on this map.
        GisUtil.MappingObject = MapWin

        ' The parent is added first because the next item names "BasinsAnalysis" as its parent;
        ' "BasinsAnalysis_WRDB" is also the key ItemClicked matches on.
        AddMenuIfMissing("BasinsAnalysis", "", "BasinsAnalysis", "mnuFile", , False)
        AddMenuIfMissing("BasinsAnalysis_WRDB", "BasinsAnalysis", "Water Resources Database", , , False)

        ' The button text doubles as its key: ItemClicked, WRDBActive and Terminate all look the
        ' button up by this exact string, so they must stay identical.
        AddButton("Water Resources Database", REGAPP)
    End Sub

    Private Sub AddButton(ByVal ButtonName As String, ByVal BitmapName As String, Optional ByVal NewGroup As Boolean = False)
        Dim pAssembly As Assembly = Assembly.GetExecutingAssembly
        With pMapWin.Toolbar
            With .AddButton(ButtonName, , , )
                ' For BitmapName "WRDB" the name is "WRDB.MapWin.WRDB.bmp"; if no such resource
                ' exists the stream is Nothing and the button gets no picture.
                Dim sBmp As IO.Stream = pAssembly.GetManifestResourceStream("WRDB.MapWin." & BitmapName & ".bmp")

                If Not sBmp Is Nothing Then
                    .Picture = New System.Drawing.Bitmap(sBmp)
                End If
                .Tooltip = ButtonName
                .Description = ButtonName
            End With
        End With
    End Sub

    'listen to button clicks or menu clicks
    Public Sub ItemClicked(ByVal ItemName As String, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.ItemClicked
        ' Both the menu item key and the toolbar button name run the same toggle.
        If ItemName = "BasinsAnalysis_WRDB" Or ItemName = "Water Resources Database" Then
            ' Resets the shared mapping object to this host before each toggle.
            GisUtil.MappingObject = pMapWin
            Handled = True
            Dim pBtn As MapWindow.Interfaces.ToolbarButton = pMapWin.Toolbar.ButtonItem("Water Resources Database")
            Dim pMenu As MapWindow.Interfaces.MenuItem = pMapWin.Menus("BasinsAnalysis_WRDB")

            Dim panelName As String = "Water Resources Database"
            ' A pressed button means the panel is open, so this click closes the form, deletes the
            ' panel and clears both the button and the menu check.
            If pBtn.Pressed Then 'Deactivate
                WRDB.CloseMainFormMW()
                pMapWin.UIPanel.DeletePanel(panelName)
                pBtn.Pressed = False
                pMenu.Checked = False
                ' Application-wide, so no wait cursor is left behind after the panel closes.
                System.Windows.Forms.Application.UseWaitCursor = False

            Else 'Activate
                ' Reads the install folder that WRDB (clsWRDB.New) saves in the per-user VB settings
                ' under its version; the default folder is used when none has been saved.
                Dim wrdbDLLpath As String =
                    GetSetting("WRDB6", "Defaults", "DLL Path " & My.Application.Info.Version.ToString(2), "C:\Program Files\Water Resources Database 5.0")
#If DEBUG Then
                My.User.InitializeWithWindowsUser()
                If System.Diagnostics.Debugger.IsAttached And My.User.Name.Contains("DEVUSER") Then
                    wrdbDLLpath = "C:\Projects\WRDB 5.0\bin"
                End If
#End If
                ' With the default folder this gives "C:\Program Files\Water Resources Database
                ' 5.0\WRDBLib.dll".
                Dim wrdbDLLfile As String = wrdbDLLpath & "\WRDBLib.dll"

                If wrdbDLLfile <> "" AndAlso My.Computer.FileSystem.FileExists(wrdbDLLfile) Then
                    ' Loads the assembly from that file path and creates WRDB.Lib.clsWRDB by its
                    ' full type name; Unwrap returns the created object, which is then cast.
                    Dim wr As Runtime.Remoting.ObjectHandle = Activator.CreateInstanceFrom(wrdbDLLfile, "WRDB.Lib.clsWRDB")
                    WRDB = CType(wr.Unwrap(), clsWRDB)
                Else
                    ' VB string literals have no escapes, so the literal "\n" markers are swapped
                    ' for vbCr to give real line breaks.
                    MessageBox.Show(String.Format(("Unable to load WRDB library:\n\n{0}\n\n" &
                        "This library is automatically registered the first time that the stand-alone WRDB program is run;\n" &
                        "make sure that WRDB is installed and run it once so that the MapWindow plug-in can function properly.").Replace("\n", vbCr), wrdbDLLfile),
                        "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Keeps the button unpressed so WRDBActive stays False and no map events are
                    ' forwarded to the unloaded library.
                    pBtn.Pressed = False
                    Exit Sub
                End If

                ' MapWin is a member of WRDBLib's clsWRDB, not of the interface, so it is set by name.
                CallByName(WRDB, "MapWin", CallType.Set, pMapWin)
                With WRDB
                    ' The library's form is hidden and used only as a source of controls, which
                    ' are moved into the MapWindow panel.
                    Dim mainForm As System.Windows.Forms.Form = .GetMainFormMW()
                    mainForm.Visible = False
                    ' Processes pending window messages so the hidden state takes effect before
                    ' controls are moved.
                    System.Windows.Forms.Application.DoEvents()
                    Dim pnl As Panel = pMapWin.UIPanel.CreatePanel(panelName, DockStyle.Right)
                    ' Kept hidden while it is filled and shown only after ShowMainFormMW.
                    pMapWin.UIPanel.SetPanelVisible(panelName, False)
                    ' Counts down because adding a control to pnl removes it from
                    ' mainForm.Controls, shrinking that collection. Bringing each moved control to
                    ' front restores the original order: with A at index 0 and B at 1, B moves
                    ' first, then A moves and is brought in front, ending at index 0 again.
                    For cIndex As Integer = mainForm.Controls.Count - 1 To 0 Step -1
                        pnl.Controls.Add(mainForm.Controls(cIndex))
                        pnl.Controls(pnl.Controls.Count - 1).BringToFront()
                    Next
                    .ShowMainFormMW()
                    pMapWin.UIPanel.SetPanelVisible(panelName, True)
                End With
                ' Marks the plugin active; the forwarding handlers below test this state.
                pBtn.Pressed = True
                pMenu.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' These empty handlers only satisfy IPlugin; the library receives none of these events.
    ''' </summary>
    Public Sub LayerRemoved(ByVal Handle As Integer) Implements MapWindow.Interfaces.IPlugin.LayerRemoved

    End Sub

    <CLSCompliant(False)>
    Public Sub LayersAdded(ByVal Layers() As MapWindow.Interfaces.Layer) Implements MapWindow.Interfaces.IPlugin.LayersAdded

    End Sub

    Public Sub LayersCleared() Implements MapWindow.Interfaces.IPlugin.LayersCleared

    End Sub

    Public Sub LayerSelected(ByVal Handle As Integer) Implements MapWindow.Interfaces.IPlugin.LayerSelected

    End Sub

    <CLSCompliant(False)>
    Public Sub LegendDoubleClick(ByVal Handle As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.LegendDoubleClick

    End Sub

    <CLSCompliant(False)>
    Public Sub LegendMouseDown(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.LegendMouseDown

    End Sub

    <CLSCompliant(False)>
    Public Sub LegendMouseUp(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.LegendMouseUp

    End Sub

    Public Sub MapDragFinished(ByVal Bounds As System.Drawing.Rectangle, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.MapDragFinished

    End Sub

    Public Sub MapExtentsChanged() Implements MapWindow.Interfaces.IPlugin.MapExtentsChanged
        ' Forwarded only while active, because WRDB may still be Nothing.
        If WRDBActive() Then WRDB.MapExtentsChanged()
    End Sub

    Public Sub MapMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.MapMouseDown

    End Sub

    Public Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.MapMouseMove
        ' Passes the screen coordinates straight through to the library.
        If WRDBActive() Then WRDB.MapMouseMove(ScreenX, ScreenY)
    End Sub

    Public Sub MapMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.MapMouseUp

    End Sub

    Public Sub Message(ByVal msg As String, ByRef Handled As Boolean) Implements MapWindow.Interfaces.IPlugin.Message

    End Sub

    'the name of your plugin, will be displayed in the toolbar tooltips and other places..
    Public ReadOnly Property Name() As String Implements MapWindow.Interfaces.IPlugin.Name
        Get
            Return "Water Resources Database (WRDB)"
        End Get
    End Property

    Public Sub ProjectLoading(ByVal ProjectFile As String, ByVal SettingsString As String) Implements MapWindow.Interfaces.IPlugin.ProjectLoading

    End Sub

    Public Sub ProjectSaving(ByVal ProjectFile As String, ByRef SettingsString As String) Implements MapWindow.Interfaces.IPlugin.ProjectSaving

    End Sub

    'a string containing the plugin serial number if needed..
    Public ReadOnly Property SerialNumber() As String Implements MapWindow.Interfaces.IPlugin.SerialNumber
        Get
            Return "YOUR-SERIAL-NUMBER"
        End Get
    End Property

    <CLSCompliant(False)>
    Public Sub ShapesSelected(ByVal Handle As Integer, ByVal SelectInfo As MapWindow.Interfaces.SelectInfo) Implements MapWindow.Interfaces.IPlugin.ShapesSelected
        ' The layer handle and SelectInfo are not passed on; the library's ShapesSelected is
        ' called with no arguments.
        If WRDBActive() Then WRDB.ShapesSelected()
    End Sub

    'called when a plugin is removed from the list, this is a good place to clean up
    Public Sub Terminate() Implements MapWindow.Interfaces.IPlugin.Terminate
        ' Active means the button is pressed, so the form and panel are still open and must be
        ' closed before the button goes.
        If WRDBActive() Then
            WRDB.CloseMainFormMW()
            pMapWin.UIPanel.DeletePanel("Water Resources Database")
        End If
        pMapWin.Toolbar.RemoveButton("Water Resources Database")
        RemoveMenuIfEmpty("BasinsAnalysis_WRDB")
        ' Removes the shared parent menu only when no items remain, so other plugins' entries
        ' under it keep it in place.
        atcData.atcDataManager.RemoveMenuIfEmpty("BasinsAnalysis")
    End Sub

    'the version of your plugin, this will also be displayed on the plugin configuration dialog
    Public ReadOnly Property Version() As String Implements MapWindow.Interfaces.IPlugin.Version
        Get
            ' Read from the assembly file's version resource, not from the assembly version.
            Return GetVersionInfo(MyBase.GetType.Assembly.Location).FileVersion
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Uses only the button's pressed state, so every path that loads or unloads the library must
    ''' set Pressed to match.
    ''' </summary>
    Private Function WRDBActive() As Boolean
        Dim pBtn As MapWindow.Interfaces.ToolbarButton = pMapWin.Toolbar.ButtonItem("Water Resources Database")
        Return pBtn.Pressed
    End Function

End Class
