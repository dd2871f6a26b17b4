Imports System.ComponentModel.Composition
Imports System.Drawing.Drawing2D
Imports AtCoreLib
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports DotSpatial.Topology
Imports MapWinUtility
Imports Microsoft.VisualBasic.Compatibility
Imports Ookii.Dialogs.WinForms
Imports WRDB.GIS.WebMap
Imports WRDBControls
Imports WRDBData

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

End Class
