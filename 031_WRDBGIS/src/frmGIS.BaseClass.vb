Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Header
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports DotSpatial.Topology
Imports Microsoft.Win32
Imports WRDB.Data.Conversion


Partial Class frmGIS
    Inherits System.Windows.Forms.Form

End Class
