' Supplies the property editor with a fixed drop-down of field names from the current layer's
' attribute table, plus a "(None)" entry. The list is rebuilt on every request from
' modGIS.CurrentLayer, so that layer must be set before the drop-down opens.
Imports System.ComponentModel
Imports System
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.Security.Permissions
Imports System.Collections.Generic

''' <summary>
''' Shows the FieldList in the dropdown
''' </summary>
Public Class FieldListConverter
    Inherits TypeConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' True limits the editor to the listed names, so a field name can't be typed in freely.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim FieldList As New List(Of String)
        FieldList.Add("(None)")
        ' Reads the columns of whatever layer is current at the moment the list opens, so
        ' switching CurrentLayer changes the choices the next time.
        For X As Integer = 0 To modGIS.CurrentLayer.DataSet.DataTable.Columns.Count - 1
            FieldList.Add(modGIS.CurrentLayer.DataSet.DataTable.Columns(X).ColumnName)
        Next
        ' "(None)" is sorted together with the column names, so it is not pinned to the top of the
        ' list.
        FieldList.Sort()
        Return New StandardValuesCollection(FieldList)
    End Function
End Class
