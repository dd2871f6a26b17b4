''' <summary>
''' Fills a property grid drop-down with the field names of the shapefile named in
''' modGIS.ShapeFileName, and allows only those entries. Each request opens the file again, adds
''' "(None)", sorts it together with the field names rather than keeping it first, and closes the
''' file. When no shapefile name is set, it returns Nothing.
''' </summary>
Public Class FieldListConverter
   Inherits ComponentModel.TypeConverter

   Public Overrides Function GetStandardValuesSupported(context As ComponentModel.ITypeDescriptorContext) As Boolean

      Return True

   End Function

   Public Overrides Function GetStandardValuesExclusive(context As ComponentModel.ITypeDescriptorContext) As Boolean

      Return True

   End Function

   Public Overrides Function GetStandardValues(context As ComponentModel.ITypeDescriptorContext) As ComponentModel.TypeConverter.StandardValuesCollection
      'Create a list of values from the shapefile attribute table

      If modGIS.ShapeFileName Is Nothing Then Return Nothing

      With New MapWinGIS.Shapefile
         .Open(modGIS.ShapeFileName)

         Dim FieldList As New List(Of String)

         FieldList.Add("(None)")

         For I As Integer = 0 To .NumFields - 1
            FieldList.Add(.Field(I).Name)
         Next

         FieldList.Sort()
         .Close()
         Return New ComponentModel.TypeConverter.StandardValuesCollection(FieldList)
      End With

   End Function

End Class
