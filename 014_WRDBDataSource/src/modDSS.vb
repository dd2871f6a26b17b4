Option Strict Off
Option Explicit On

''' <summary>
''' The HEC-DSS library routines that clsDataDSS calls (a native Windows library that is not to be had
''' here, so DSS files open only where it is installed). Fortran passes numbers by reference, and each
''' string is followed by its length.
''' </summary>
Friend Module modDSS
    ''' <summary>
    ''' Declare Ansi passes each String as single-byte text; Unit comes back as the number the
    ''' library gave the opened file, and FORTRANCLOSEFILE takes that same number.
    ''' </summary>
    Declare Ansi Function FORTRANOPENFILE Lib "heclib.dll" (ByVal Name As String, ByVal NameLen As Integer, ByRef Unit As Integer) As Integer
    Declare Ansi Sub FORTRANCLOSEFILE Lib "heclib.dll" (ByRef Unit As Integer)
    ''' <summary>
    ''' Param names the library setting that Alpha or Number supplies.
    ''' </summary>
    Declare Ansi Sub ZSET Lib "heclib.dll" (ByVal Param As String, ByVal ParamLen As Integer, ByVal Alpha As String, ByVal AlphaLen As Integer, ByRef Number As Integer)
    ''' <summary>
    ''' IFLTAB is filled here and then names the open file to ZCAT, ZDTYPE, ZRRTS and ZCLOSE; Status
    ''' reports the outcome of opening.
    ''' </summary>
    Declare Ansi Sub ZOPEN Lib "heclib.dll" (ByRef IFLTAB As Integer, ByVal FileName As String, ByVal FileNameLen As Integer, ByRef Status As Integer)
    Declare Ansi Sub ZCLOSE Lib "heclib.dll" (ByRef IFLTAB As Integer)
    ''' <summary>
    ''' The Unit and CondensedUnit this returns are the ones ZCAT then takes to write its catalog.
    ''' </summary>
    Declare Ansi Sub ZOPNCA Lib "heclib.dll" (ByVal FileName As String, ByVal FileNameLen As Integer, ByRef Unit As Integer, ByRef NewCatalog As Integer,
        ByRef Catalog As Integer, ByRef NumRecords As Integer, ByRef CondensedUnit As Integer, ByRef CondensedCatalog As Integer,
        ByRef NumTables As Integer, ByRef NumErrors As Integer, ByRef Status As Integer)
    Declare Ansi Sub ZCAT Lib "heclib.dll" (ByRef IFLTAB As Integer, ByRef Unit As Integer, ByRef CondensedUnit As Integer, ByRef NumMatched As Integer,
        ByVal Pattern As String, ByVal PatternLen As Integer, ByRef Brief As Integer, ByRef Print As Integer, ByRef NumErrors As Integer, ByRef Status As Integer)
    ''' <summary>
    ''' Exists and NumValues say whether Path is in the file and how many values it holds, which can
    ''' size the buffer before ZRRTS.
    ''' </summary>
    Declare Ansi Sub ZDTYPE Lib "heclib.dll" (ByRef IFLTAB As Integer, ByVal Path As String, ByVal PathLen As Integer, ByRef NumValues As Integer,
        ByRef Exists As Integer, ByVal DataType As String, ByVal DataTypeLen As Integer, ByRef RecordType As Integer)
    ''' <summary>
    ''' Units and DataType come back as text, so each string passed must be as long as the length
    ''' given with it.
    ''' </summary>
    Declare Ansi Sub ZRRTS Lib "heclib.dll" (ByRef IFLTAB As Integer, ByVal Path As String, ByVal PathLen As Integer, ByVal StartDate As String,
        ByVal StartDateLen As Integer, ByVal StartTime As String, ByVal StartTimeLen As Integer, ByRef NumValues As Integer, ByRef Values As Single,
        ByVal Units As String, ByVal UnitsLen As Integer, ByVal DataType As String, ByVal DataTypeLen As Integer, ByRef Offset As Integer, ByRef Status As Integer)
End Module
