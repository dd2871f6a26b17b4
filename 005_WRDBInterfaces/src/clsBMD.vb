''' <summary>
''' Declares access to a file of single-precision values indexed by variable, segment and time, with
''' a name for each segment and variable, units for each variable and a DateTime for each time
''' index. Initialize opens the file or creates it, and can keep the file in RAM. Conc is overloaded
''' to get one value by names or by indexes, a two-dimensional array for one time index, or an array
''' for a segment and variable or for a variable at a DateTime. clsInstantiate.LoadLibrary builds it
''' from WRDBData as WRDB.DataSource.clsBMD.
''' </summary>
Public Interface clsBMD

    Sub Initialize(ByVal Filename As String, ByVal CreateFile As Boolean, Optional ByVal SeedYear As Int32 = 1970, Optional ByVal InRam As Boolean = True, Optional ByVal NumTimes As Int32 = 0, Optional ByVal NumSegments As Int32 = 0, Optional ByVal NumVars As Int32 = 0)
    Property NumSegments() As Int32
    Property NumVars() As Int32
    Property NumTimes() As Int32
    Function VarIndex(ByVal VarName As String) As Int32
    Default Property SegmentName(ByVal SegIndex As Int32) As String
    Property VarName(ByVal VarIndex As Int32) As String
    Property VarUnits(ByVal VarIndex As Int32) As String
    Property Time(ByVal TimeIndex As Int32) As DateTime
    ReadOnly Property Conc(ByVal SegName As String, ByVal VarName As String) As Single()
    ReadOnly Property Conc(ByVal VarName As String, ByVal DateTime As DateTime) As Single()
    Property Conc(ByVal VarName As String, ByVal SegName As String, ByVal TimeIndex As Int32) As Single
    Property Conc(ByVal TimeIndex As Int32) As Single(,)
    Property Conc(ByVal VarIndex As Int32, ByVal SegIndex As Int32, ByVal TimeIndex As Int32) As Single
    Sub Close()
End Interface
