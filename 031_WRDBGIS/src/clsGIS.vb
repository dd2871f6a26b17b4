''' <summary>
''' The map window as other programs open it through WRDB.Interfaces.clsGIS (the graph program
''' creates this class by name from WRDBGisLib.dll).
''' </summary>
Public Class clsGIS
    Implements WRDB.Interfaces.clsGIS

    Public Sub ShowGIS(OwnerForm As Form, Mode As WRDB.Interfaces.clsGIS.enumMode, StationList As List(Of String), Basemap As String) Implements WRDB.Interfaces.clsGIS.ShowGIS
        ' The two enums list the same modes in the same order.
        Dim frm As New frmGIS(CType(Mode, frmGIS.enumMode), StationList, Basemap)
        frm.Show(OwnerForm)
    End Sub

    Public Sub ShowGIS(OwnerForm As Form, GisFile As String, LoadLast As Boolean) Implements WRDB.Interfaces.clsGIS.ShowGIS
        Dim frm As New frmGIS(GisFile, LoadLast)
        frm.Show(OwnerForm)
    End Sub

End Class
