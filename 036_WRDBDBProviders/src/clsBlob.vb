''' <summary>
''' Objects (files) kept in a table's Object_Value column. The Object_Type column holds the kind
''' of object, which is also the file extension used when the object is exported to a file
''' (see ExportTable and ImportTable).
''' </summary>
Public Class clsBlob

    ''' <summary>
    ''' Kinds of object that can be stored; the name is what Object_Type holds.
    ''' </summary>
    Public Enum enumObjectType
        Unknown
        TXT
        CSV
        PDF
        JPG
        PNG
        GIF
        BMP
        TIF
        DOC
        DOCX
        XLS
        XLSX
        ZIP
    End Enum

    ''' <summary>
    ''' Returns the object kind named by an Object_Type value or file extension (case and a
    ''' leading period are ignored); Unknown if it names none.
    ''' </summary>
    Public Shared Function ObjectType(ByVal ObjectTypeName As String) As enumObjectType
        If String.IsNullOrEmpty(ObjectTypeName) Then Return enumObjectType.Unknown
        Dim Name As String = ObjectTypeName.Trim.TrimStart("."c)
        For Each t As enumObjectType In [Enum].GetValues(GetType(enumObjectType))
            If t.ToString.Equals(Name, StringComparison.OrdinalIgnoreCase) Then Return t
        Next
        Return enumObjectType.Unknown
    End Function

    ''' <summary>
    ''' Returns the name stored in the Object_Type column for an object kind.
    ''' </summary>
    Public Shared Function ObjectName(ByVal ObjectType As enumObjectType) As String
        Return ObjectType.ToString
    End Function

    ''' <summary>
    ''' Reads an object file for storage in the Object_Value column.
    ''' </summary>
    ''' <param name="ObjectType">Kind of object; Unknown kinds are not stored.</param>
    ''' <param name="FileName">The object's file.</param>
    ''' <param name="DateTime">Date and time of the record the object belongs to.</param>
    ''' <param name="Timeout">Time allowed (in the callers' signature; reading a file needs none).</param>
    ''' <param name="Resolution">Resolution (in the callers' signature; files are stored as they are).</param>
    ''' <returns>The file's bytes, or Nothing if the kind is unknown or the file is missing.</returns>
    Public Shared Function LoadBlob(ByVal ObjectType As enumObjectType, ByVal FileName As String, ByVal DateTime As Date, Optional ByVal Timeout As Integer = 0, Optional ByVal Resolution As Double = Double.NaN) As Byte()
        If ObjectType = enumObjectType.Unknown OrElse Not IO.File.Exists(FileName) Then Return Nothing
        Return IO.File.ReadAllBytes(FileName)
    End Function

    ''' <summary>
    ''' Writes an object from the Object_Value column to a file.
    ''' </summary>
    ''' <param name="ObjectTypeName">The Object_Type value.</param>
    ''' <param name="FileName">File to write (its extension is the object type).</param>
    ''' <param name="Data">The object's bytes.</param>
    ''' <param name="DateTime">Date and time of the record the object belongs to.</param>
    Public Shared Sub SaveBlob(ByVal ObjectTypeName As String, ByVal FileName As String, ByVal Data As Byte(), ByVal DateTime As Date)
        IO.File.WriteAllBytes(FileName, Data)
    End Sub

End Class
