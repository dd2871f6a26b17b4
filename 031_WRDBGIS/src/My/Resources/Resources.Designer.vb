Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>A strongly-typed resource module for the images and cursor the code reads.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("WRDB.GIS.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AddTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddTable"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddTable1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddTable1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrangeWindowsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrangeWindowsHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowDn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowLt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowLt"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowRt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowRt"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowUp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowUp"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BMDUtil() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BMDUtil"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Book_StackOfReportsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Book_StackOfReportsHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Book_openHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Book_openHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Btngrap22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Btngrap22"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Btngraph2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Btngraph2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphDepth() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphDepth"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphHist() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphHist"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphLoadDur() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphLoadDur"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphLong() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphLong"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphProb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphProb"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtngraphWidth() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtngraphWidth"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calendar_scheduleHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calendar_scheduleHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CascadeWindowsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CascadeWindowsHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBoxHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckBoxHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBoxHS2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckBoxHS2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Collapse() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Collapse"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataContainer_MoveFirstHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataContainer_MoveFirstHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataContainer_MoveLastHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataContainer_MoveLastHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataContainer_MoveNextHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataContainer_MoveNextHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataContainer_MovePreviousHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataContainer_MovePreviousHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataGrid() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataGrid"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DataGrid12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataGrid12"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteHS1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteHS1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditGrid111() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditGrid111"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditGrid12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditGrid12"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditInformation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditInformation"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EnvelopeHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EnvelopeHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Expand() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Expand"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FindHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FindHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FullScreen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FullScreen"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToNextMessage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToNextMessage"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToPreviousMessage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToPreviousMessage"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HighlightHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HighlightHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hourglass() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hourglass"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImportXMLHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImportXMLHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Legend() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Legend"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Map() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Map"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NavForward() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NavForward"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NewReportHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NewReportHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OpenTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenTable"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PauseHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PauseHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlayHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlayHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PointerHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PointerHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PreviousPageHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PreviousPageHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PropertiesHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PropertiesHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PushpinHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PushpinHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QuickInfo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QuickInfo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RecolorPictureHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RecolorPictureHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RemoveTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RemoveTable"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ResizeHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ResizeHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RulerHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RulerHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveAllHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveAllHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SearchWebHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SearchWebHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectGrid() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectGrid"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectGrid1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectGrid1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectGrid2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectGrid2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StopHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TableHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TableHS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TimeRange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TimeRange"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UTMZones() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UTMZones"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VoggGrid2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VoggGrid2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WCS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WCS"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Web() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Web"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomExtents() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomExtents"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomIn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomIn"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomOut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomOut"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomPan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomPan"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomPan1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomPan1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomPrev() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomPrev"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomWin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomWin"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property blue_MarkerA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blue_MarkerA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnWQ2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnWQ2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cursorHand() As Byte()
            Get
                Return CType(ResourceManager.GetObject("cursorHand"), Byte())
            End Get
        End Property

        Friend ReadOnly Property filldownhs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("filldownhs"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property filluphs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("filluphs"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveHS"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
