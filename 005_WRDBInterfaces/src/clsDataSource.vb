''' <summary>
''' Declares a table reader; clsInstantiate.LoadLibrary creates it from WRDBData as
''' WRDB.DataSource.clsData.
''' </summary>
Public Interface clsDataSource
    ReadOnly Property FieldName() As List(Of String)
    Function TableName() As List(Of String)
    ReadOnly Property Item() As List(Of String)
    Property ActiveTable() As String
    Function PercentComplete() As Double
    Function Read() As Boolean
    Sub Rewind()
    Sub Dispose()
End Interface
