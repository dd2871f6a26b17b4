Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports WRDB.Project.modProject

Public Module modGIS

#Region "Module-level Declarations"
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Module-level declarations and constants
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Friend Declare Function BitBlt Lib "gdi32.dll" ( _
                        ByVal hdcDest As IntPtr, ByVal nXDest As Integer, _
                        ByVal nYDest As Integer, ByVal nWidth As Integer, _
                        ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, _
                        ByVal nXSrc As Integer, ByVal nYSrc As Integer, _
                        ByVal dwRop As Integer) _
                As Boolean

    Friend GISForm As frmGIS

    ' Used to reproject datasets
    Public ProjectProjection As ProjectionInfo

    ' Variables used to store the current layer and current selected features in the attribute table
    Friend CurrentLayer As FeatureLayer
    Friend WRDBProject As WRDB.Project.clsProject

    ' Default for ActiveTableName and TempData (retrieve from WRDB using ActiveTableName)
    Friend ActiveTableName, TempData As String

    ' Using the RegApp name as the application name
    Friend Const REGAPP As String = "WRDBGIS"

    ' Set default color for layers
    Public DefaultLayerColor(1399) As Color

    ' WRDB and GIS stations, to be converted to GISStation list
    Friend WRDBStationTypes As New List(Of String)
    Friend WRDBLayerName As String = "WRDB Stations"
    Friend WRDBFileName As String = "WRDBSta"

    ' WRDB Station (list of all stations)
    Friend StationList As New List(Of String)

#End Region
#Region "General Routines"
    ''' <summary>
    ''' Temporary files go in a WRDB folder under the user's temp directory.
    ''' </summary>
    Friend TempPath As String = String.Format("{0}\WRDB", My.Computer.FileSystem.SpecialDirectories.Temp)

    ''' <summary>
    ''' Caches the results of looking up nearest named color.
    ''' </summary>
    Dim ColorCache As Dictionary(Of Integer, Color) = New Dictionary(Of Integer, Color)()

    Public Function Reproject(ByVal Map As Map, ByRef ShapeFileName As String, NewProj As ProjectionInfo, ReplaceOrig As Boolean) As Boolean
        ' Reproject a shapefile to a new projection

        Dim ShpFileName As String
        Dim OldProjection As ProjectionInfo

        ' Use ShapeFile as input for feature set
        Dim fsInFeatureSet As New FeatureSet
        fsInFeatureSet.Open(ShapeFileName)

        ' Create an empty featureset for projection
        With fsInFeatureSet
            ' An empty layer, a layer already in the target projection, or an invalid target all
            ' return True without writing any file.
            If .DataTable.Rows.Count <= 0 Then Return True
            If (CType(fsInFeatureSet, DotSpatial.Data.DataSet)).Projection.Equals(NewProj) Then Return True
            If Not NewProj.IsValid Then Return True

            ' If the existing input reproject file exists, delete it
            ShpFileName = .Filename
            ' For example, "rivers.shp" becomes "rivers-reproject.shp". This is the output name
            ' used when the original is not replaced.
            ShpFileName = Replace(ShpFileName, ".shp", "-reproject.shp", , , CompareMethod.Text)
            If My.Computer.FileSystem.FileExists(ShpFileName) Then
                ' An old output is removed first, so sidecar files from an earlier run are not
                ' left next to the new one.
                DeleteShapeFiles(ShpFileName)
            End If

            ' Set the current projection and make sure the feature set is closed
            OldProjection = .Projection
            .Close()      ' need to close FeatureSet, so that the .prj file is released
            ' A missing or invalid source projection is taken as WGS 1984, so the reprojection has
            ' a source to work from.
            If Not fsInFeatureSet.Projection.IsValid Then
                fsInFeatureSet.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
            End If
            fsInFeatureSet.Reproject(NewProj)

            ' Save the file
            If ReplaceOrig Then
                ' This overwrites the original shapefile in place.
                fsInFeatureSet.Save()
            Else
                ' True allows SaveAs to overwrite an existing file.
                CType(fsInFeatureSet, FeatureSet).SaveAs(ShpFileName, True)
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' Returns the first layer whose legend text matches exactly, which is case-sensitive, or
    ''' Nothing if no layer matches.
    ''' </summary>
    Friend Function GetFeatureSet(GISMap As Map, LayerName As String) As FeatureSet
        ' Loop all layers, return Featureset 

        Dim LayerInfo As FeatureLayer

        ' Check the layer names
        For Each LayerInfo In GISMap.Layers
            If LayerInfo.LegendText = LayerName Then
                Return CType(LayerInfo.DataSet, FeatureSet)
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' LayerPosition is a zero-based index into Layers. A value out of range throws.
    ''' </summary>
    Friend Function GetFeatureSet(GISMap As Map, LayerPosition As Integer) As FeatureSet
        ' Return Featureset for the layer in LayerPositon

        Return CType(GISMap.Layers(LayerPosition).DataSet, FeatureSet)

    End Function

    ''' <summary>
    ''' The match is on legend text, case-sensitive, and the first match wins.
    ''' </summary>
    Friend Function GetLayerIndex(GISMap As Map, LayerName As String) As Integer
        ' Loop all layers, return the index of the layer name;  if layer not found return -1

        Dim LayerInfo As FeatureLayer
        ' Check the layer names
        For Each LayerInfo In GISMap.Layers
            If LayerInfo.LegendText = LayerName Then
                Return GISMap.Layers.IndexOf(LayerInfo)
            End If
        Next
        Return -1

    End Function

    Friend Function GetLayer(GISMap As Map, LayerName As String) As FeatureLayer
        ' Loop all layers, return Layer

        Dim LayerInfo As FeatureLayer

        ' Check the layer names
        For Each LayerInfo In GISMap.Layers
            If LayerInfo.LegendText = LayerName Then
                Return LayerInfo
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' The match ignores case. Returns -1 if the field is not found.
    ''' </summary>
    Friend Function GetFieldIndex(dt As DataTable, FieldName As String)
        ' Find the field name in the datatable

        For Each Field As DataColumn In dt.Columns
            If Field.ColumnName.ToUpper.Equals(FieldName.ToUpper) Then
                Return dt.Columns.IndexOf(Field)
            End If
        Next

        Return -1

    End Function

    Friend Sub DeleteShapeFiles(ShapeFileName As String)
        ' Delete shape files

        Dim FileExt, ShpFileName As String

        ' Choose is 1-based, hence 1 to 5. Each sidecar that shares the base name is deleted, and
        ' missing ones are skipped.
        For i As Short = 1 To 5
            FileExt = Choose(i, "shp", "shx", "dbf", "prj", "mwsr")
            ShpFileName = System.IO.Path.ChangeExtension(ShapeFileName, FileExt)
            If My.Computer.FileSystem.FileExists(ShpFileName) Then
                My.Computer.FileSystem.DeleteFile(ShpFileName)
            End If
        Next

    End Sub

    Friend Function FindFile(FullFilePath As String, Optional BaseDirectory As String = "", Optional RelativeFilePath As String = "") As String
        ' Find a file/path;  return path if found, blank if not found

        Dim ExactFilePath As String
        ' Static, so the value is kept across calls for the life of the process. While it is True,
        ' the first non-blank candidate is returned and no dialog is shown.
        Static DontDisplay As Boolean = False

        Dim ExactFile As String = ""
        Dim LocalFile As String = ""
        Dim RelativeFile As String = ""
        Dim FileCount As Integer = 0

        ' File #1 (Original location)
        If Not FullFilePath = "" And My.Computer.FileSystem.FileExists(FullFilePath) Then
            ExactFile = FullFilePath
            FileCount += 1
        End If

        ' files other than #1 (original location)

        ' Full directory exists in current location
        ExactFilePath = ""
        If Not BaseDirectory = "" AndAlso My.Computer.FileSystem.DirectoryExists(BaseDirectory) Then

            ' Set path for other directories
            My.Computer.FileSystem.CurrentDirectory = BaseDirectory

            ' File #2
            If Not RelativeFilePath = "" Then
                ExactFilePath = System.IO.Path.GetFullPath(RelativeFilePath)
                If My.Computer.FileSystem.FileExists(ExactFilePath) Then
                    RelativeFile = ExactFilePath
                    FileCount += 1
                End If
            End If

            ' Local file exists 
            ' Working directory
            ExactFilePath = System.IO.Path.GetFullPath(BaseDirectory & "\" & System.IO.Path.GetFileName(FullFilePath))
            If My.Computer.FileSystem.FileExists(ExactFilePath) Then
                LocalFile = ExactFilePath
                FileCount += 1
            End If

            ' If both local and relative are the same, don't use
            If RelativeFile = LocalFile AndAlso Not LocalFile = "" Then
                RelativeFile = ""
                FileCount -= 1
            End If

            ' If both local and exact are the same, don't use
            If ExactFile = LocalFile AndAlso Not LocalFile = "" Then
                ExactFile = ""
                FileCount -= 1
            End If

        End If

        ' If only one file found, return the path to the file
        Dim ptr As String() = {ExactFile, RelativeFile, LocalFile}
        ' The order of preference is original, then relative, then local. If nothing was found,
        ' LocalFile is blank, so a blank string is returned.
        If FileCount = 1 Or DontDisplay Then
            If Not ExactFile = "" Then
                Return ExactFile
            ElseIf Not RelativeFile = "" Then
                Return RelativeFile
            Else
                Return LocalFile
            End If

        Else

            ' Find file and return to user -- file no in any location
            If FileCount > 1 Then
                Dim InputForm As New frmFindFile

                ' Array (input form, filename location)
                Dim ptrForm As RadioButton() = {InputForm.optOrig, InputForm.optRel, InputForm.optLocal}
                Dim ptrFile As TextBox() = {InputForm.txtOrig, InputForm.txtRel, InputForm.txtLocal}

                ' Loop through paths and select necessary fields
                For i As Integer = 0 To 2
                    If Not ptr(i) = "" Then
                        ptrForm(i).Enabled = True
                        ptrFile(i).Text = ptr(i)
                        InputForm.ToolTip1.SetToolTip(ptrFile(i), ptr(i))
                        ptrForm(i).Checked = True

                    Else
                        ptrForm(i).Enabled = False
                    End If
                Next
                ' Cancel returns blank straight away, without offering the browse dialog.
                If InputForm.ShowDialog() = DialogResult.OK Then
                    ' Loop through paths and select necessary fields
                    For i As Integer = 0 To 2
                        If ptrForm(i).Checked Then
                            DontDisplay = InputForm.chkDontDisplay.Checked
                            InputForm.Dispose()
                            Return ptr(i)
                        End If
                    Next
                Else
                    InputForm.Dispose()
                    Return ""
                End If
                InputForm.Dispose()
                InputForm = Nothing
            End If

            ' File was not found -- ask user for location
            Dim frmFile As New Windows.Forms.OpenFileDialog
            frmFile.FileName = System.IO.Path.GetFileName(FullFilePath)
            frmFile.InitialDirectory = System.IO.Path.GetDirectoryName(FullFilePath)

            ' Find all files with extension
            Dim strExt As String = System.IO.Path.GetExtension(FullFilePath)
            frmFile.DefaultExt = strExt
            ' For an extension of ".shp" this gives ".shp files|*.shp|All files|*.*".
            frmFile.Filter = String.Format("{0} files|*{0}|All files|*.*", strExt)
            frmFile.FilterIndex = 0
            frmFile.Multiselect = False
            frmFile.Title = "File not found; please browse to select"

            Try
                If frmFile.ShowDialog() = DialogResult.OK Then
                    If Not frmFile.FileName = "" And My.Computer.FileSystem.FileExists(frmFile.FileName) Then
                        Return frmFile.FileName
                    End If
                Else
                    Return ""
                End If
            Finally
                frmFile.Dispose()
            End Try

        End If

        Return ""

    End Function

    Friend Sub ShowHelp()

        Dim HelpFilePath As String = My.Application.Info.DirectoryPath & "\WRDBGraph.chm"

        If System.Diagnostics.Debugger.IsAttached Then

            ' Location of help file (namespace w/ Imports)
            HelpFilePath = "C:\Projects\WRDB 5.0\Help\HTMLHelp\WRDBGraph.chm"

        End If

        ' Find the HelpFile
        If My.Computer.FileSystem.FileExists(HelpFilePath) Then
            Dim frm As Form = Form.ActiveForm
            Help.ShowHelp(frm, HelpFilePath)
        Else
            WarningMsg("Unable to find help file: {0}", HelpFilePath.Replace("\", "\\"))
        End If

    End Sub

    Friend Sub ShowHelp(OwnerForm As System.Windows.Forms.Form, TopicID As String)

        Dim HelpFilePath As String = My.Application.Info.DirectoryPath & "\WRDBGraph.chm"

        If System.Diagnostics.Debugger.IsAttached Then

            ' Location of help file (namespace w/ Imports)
            HelpFilePath = "C:\Projects\WRDB 5.0\HELP\HTMLHelp\WRDBGraph.chm"

        End If

        ' Find the HelpFile
        If My.Computer.FileSystem.FileExists(HelpFilePath) Then
            Help.ShowHelp(OwnerForm, HelpFilePath, HelpNavigator.TopicId, TopicID)
        Else
            WarningMsg(StringFormat("Unable to find help file named '{0}'; please restore this file or reinstall application.", HelpFilePath.Replace("\", "\\")))
        End If

    End Sub

    Public Function GetKnownColor(ByVal [Color] As System.Drawing.Color) As System.Drawing.Color
        ' Get the HashCode of the color
        Dim HashCode As Integer = [Color].ToArgb()

        ' Try to retrieve the named color from the cache
        If ColorCache.ContainsKey(HashCode) Then Return ColorCache(HashCode)

        ' Else the exact color hasn't been used before, so lets find the similar
        Dim NamedColor As System.Drawing.Color = System.Drawing.Color.Empty
        ' The start value is above the largest possible RGB distance of about 441.7 (black to
        ' white), so the first non-system colour always becomes the first candidate.
        Dim MinDistance As Double = 500.0

        For Each KnownColor As KnownColor In System.Enum.GetValues(GetType(KnownColor))

            Dim Temp As System.Drawing.Color = System.Drawing.Color.FromKnownColor(KnownColor)
            Dim R As Double = Convert.ToDouble([Color].R)
            Dim G As Double = Convert.ToDouble([Color].G)
            Dim B As Double = Convert.ToDouble([Color].B)

            Dim DiffR As Double = Math.Pow(Temp.R - R, 2.0)
            Dim DiffG As Double = Math.Pow(Temp.G - G, 2.0)
            Dim DiffB As Double = Math.Pow(Temp.B - B, 2.0)

            Dim Distance As Double = Math.Sqrt(DiffB + DiffG + DiffR)

            ' System colours are skipped, so only fixed named colours can be returned. On a tie,
            ' the strict comparison keeps the one that comes first in enum order.
            If Not Temp.IsSystemColor Then
                ' An exact RGB match ends the search early. For example, (250,128,114) returns
                ' Salmon.
                If Distance = 0 Then
                    NamedColor = Temp
                    Exit For
                ElseIf Distance < MinDistance Then
                    MinDistance = Distance
                    NamedColor = Temp
                End If
            End If

        Next

        ' Add the new color to the cache
        ColorCache.Add(HashCode, NamedColor)
        Return NamedColor

    End Function
#End Region

    Public Sub Main()
        ' This local hides the module-level GISForm, which Main leaves unchanged.
        Dim GISForm As New frmGIS("", False)
        GISForm.ShowDialog()
        GISForm.Dispose()
        GISForm = Nothing
    End Sub

End Module

' Return a table containing Field Name values; this forces a dropdown treebox
Public Class FieldListConverter
    Inherits TypeConverter

    Public Overrides Function GetStandardValuesSupported(context As ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Exclusive means the property grid accepts only the listed values, so no free text can be
    ''' typed.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(context As ComponentModel.ITypeDescriptorContext) As TypeConverter.StandardValuesCollection

        ' Construct list for current layer dataset
        Dim dt As New List(Of String)
        dt.Add("(None)")
        ' CurrentLayer must be set before the grid asks for values; if it is Nothing, this throws.
        For i As Integer = 0 To CurrentLayer.DataSet.DataTable.Columns.Count - 1
            dt.Add(CurrentLayer.DataSet.DataTable.Columns(i).ColumnName)
        Next
        ' "(None)" is sorted together with the column names, so its position depends on the sort
        ' order.
        dt.Sort()

        Return New StandardValuesCollection(dt)
    End Function

End Class
