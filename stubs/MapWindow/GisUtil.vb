' Stand-in for the helper libraries that MapWindow 4 plug-ins use beside the host (atcMwGisUtility's
' GisUtil, atcData's menu helpers, MapWinGeoProc's file helpers), with only the members 018 and 035
' call. They work on the host object GisUtil.MappingObject and on the shapefiles' files.
Imports MapWindow.Interfaces

Namespace atcMwGisUtility
    Public Class GisUtil
        ''' <summary>The host the helpers work on (set by the plug-in).</summary>
        Public Shared Property MappingObject As IMapWin

        ''' <summary>Position of the layer named LayerName in the host's layer list; -1 if none.</summary>
        Public Shared Function LayerIndex(LayerName As String) As Integer
            For i As Integer = 0 To MappingObject.Layers.NumLayers - 1
                If MappingObject.Layers(i).Name = LayerName Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Handle of the layer group GroupName; this host keeps no groups, so -1 (no group).</summary>
        Public Shared Function GroupHandle(GroupName As String) As Integer
            Return -1
        End Function
    End Class
End Namespace

Namespace atcData
    Public Class atcDataManager
        ''' <summary>Adds the menu item MenuName (under ParentMenuName, "" for the menu bar, after AfterMenuName)
        ''' to the host's menus unless an item of that name is there; returns the item.</summary>
        Public Shared Function AddMenuIfMissing(MenuName As String, ParentMenuName As String, MenuText As String,
                                                Optional AfterMenuName As String = "", Optional BeforeMenuName As String = "",
                                                Optional Alphabetical As Boolean = False) As MenuItem
            Dim menus As Menus = atcMwGisUtility.GisUtil.MappingObject.Menus
            If menus(MenuName) IsNot Nothing Then Return menus(MenuName)
            Return menus.AddMenu(MenuName, ParentMenuName, MenuText, AfterMenuName)
        End Function

        ''' <summary>Removes the menu item MenuName if it holds no items.</summary>
        Public Shared Function RemoveMenuIfEmpty(MenuName As String) As Boolean
            Dim menus As Menus = atcMwGisUtility.GisUtil.MappingObject.Menus
            If menus(MenuName) Is Nothing OrElse menus(MenuName).NumSubItems > 0 Then Return False
            Return menus.Remove(MenuName)
        End Function
    End Class
End Namespace

Namespace MapWinGeoProc
    Public Class DataManagement
        Private Shared ReadOnly Extensions() As String = {".shp", ".shx", ".dbf", ".prj"}

        ''' <summary>Deletes the shapefile's files (.shp, .shx, .dbf, .prj); True if none is left.</summary>
        Public Shared Function DeleteShapefile(ShapefileName As String) As Boolean
            For Each ext In Extensions
                IO.File.Delete(IO.Path.ChangeExtension(ShapefileName, ext))
            Next
            Return Not IO.File.Exists(ShapefileName)
        End Function

        ''' <summary>Copies the shapefile's files to Destination (any extension given to either is replaced).</summary>
        Public Shared Function CopyShapefile(Source As String, Destination As String) As Boolean
            If Not IO.File.Exists(IO.Path.ChangeExtension(Source, ".shp")) Then Return False
            For Each ext In Extensions
                Dim src As String = IO.Path.ChangeExtension(Source, ext)
                If IO.File.Exists(src) Then IO.File.Copy(src, IO.Path.ChangeExtension(Destination, ext), True)
            Next
            Return True
        End Function
    End Class
End Namespace
