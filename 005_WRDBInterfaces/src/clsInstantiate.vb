Option Explicit On
Option Strict On

Imports System.IO


''' <summary>
''' Finds the suite's component assemblies and creates their objects by full type name, so
''' callers can hold the results as the interfaces in this library.
''' </summary>
Public Class clsInstantiate

#Region " Declarations "

    ''' <summary>
    ''' Application name under which GetSetting looks up the recorded DLL folder.
    ''' </summary>
    Private Const REGAPP As String = "WRDB"

    ''' <summary>
    ''' Each value needs a Case in LoadLibrary; without one, the assembly name stays empty and
    ''' the lookup ends in FileNotFoundException.
    ''' </summary>
    Public Enum enumLibrary
        WRDB
        Project
        IniFile
        Report
        Editor
        Printer
        Excel
        DataSource
        BMD
        Table
        Graph
    End Enum

#End Region

#Region " Functions & Methods "

    ''' <summary>
    ''' Get the path of the WRDB 5.0 DLLs
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DLLPath() As String
        'Attempt to find the WRDB 5.0 DLLs from the registry
        If Debugger.IsAttached And Environment.UserName.Contains("DEVUSER") Then
            Return "C:\Projects\WRDB 5.0\bin"
        Else
            ' Falls back to the default install folder when no "DLL Path" has been recorded
            ' under Defaults.
            Return GetSetting(REGAPP, "Defaults", "DLL Path", "C:\Program Files\Water Resources Database 5.0")
        End If
    End Function

    ''' <summary>
    ''' Instantiate an object from the specified library
    ''' </summary>
    ''' <param name="Library">The type of library to instantiate</param>
    ''' <remarks></remarks>
    Public Shared Function LoadLibrary(ByVal Library As clsInstantiate.enumLibrary) As Object
        Dim DLL As String = "" 'Assembly name
        Dim Path As String = "" 'Runtime directory
        Dim ClassName As String = "" 'Name of the type to be instantiated

#Region " Library Defaults "

        'Default to the name of the library
        Select Case Library
            Case clsInstantiate.enumLibrary.WRDB
                DLL = "WRDBLib"
                ClassName = "WRDB.Lib.clsWRDB"

                '----- WRDB 5 -----
            Case clsInstantiate.enumLibrary.Project
                DLL = "WRDBProject"
                ClassName = "WRDB.Project.clsProject"
            Case clsInstantiate.enumLibrary.IniFile
                DLL = "WRDBProject"
                ClassName = "WRDB.Project.clsWRDBIniFile"
            Case clsInstantiate.enumLibrary.Report
                DLL = "WRDBControls"
                ClassName = "WRDB.Controls.clsReport"
            Case clsInstantiate.enumLibrary.Editor
                DLL = "WRDBControls"
                ClassName = "WRDB.Controls.DGVEditor"
            Case clsInstantiate.enumLibrary.Printer
                DLL = "WRDBControls"
                ClassName = "WRDB.Controls.DGVPrinter"
            Case clsInstantiate.enumLibrary.Excel
                DLL = "WRDBExcel"
                ClassName = "WRDB.Excel.clsExcel"
            Case clsInstantiate.enumLibrary.DataSource
                DLL = "WRDBData"
                ClassName = "WRDB.DataSource.clsData"
            Case clsInstantiate.enumLibrary.BMD
                DLL = "WRDBData"
                ClassName = "WRDB.DataSource.clsBMD"
            Case clsInstantiate.enumLibrary.Table
                DLL = "WRDBGraphLib"
                ClassName = "WRDB.Graph.clsTable"
            Case clsInstantiate.enumLibrary.Graph
                DLL = "WRDBGraphLib"
                ClassName = "WRDB.Graph.clsGraph"
        End Select

        'First, see if the library is in the same directory as the assembly
        Path = String.Format("{0}\{1}.dll", System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), DLL)
        ' A copy beside this assembly takes priority over the installed folder from the
        ' registry.
        If Not IO.File.Exists(Path) Then
            'Attempt to find the WRDB 5.0 DLLs from the registry
            Path = String.Format("{0}\{1}.dll", DLLPath, DLL)
        End If

#End Region

#Region " Return Object "

        'Return the instantiated object
        If Path <> "" AndAlso File.Exists(Path) Then
            ' ClassName must be the namespace-qualified type name; the object is created from that
            ' file path and unwrapped for the caller to cast.
            Dim objHandle As Runtime.Remoting.ObjectHandle = Activator.CreateInstanceFrom(Path, ClassName)
            Return objHandle.Unwrap()
        Else
            ' VB string literals have no escapes, so the literal \n markers are replaced with
            ' vbCr to break the message into lines.
            Throw New FileNotFoundException(String.Format("Unable to find the following requested WRDB library:\n\n{0}\n\nYou must download and install WRDB 5.0 for this program to run properly (it is available at www.downloads.example). If you have installed the latest version of WRDB 5.0 into a non-default drive or directory, you must run the stand-alone version of WRDB at least once so it can register its location and thus allow this application to find it.", Path).Replace("\n", vbCr))
        End If

#End Region

    End Function

#End Region

End Class
