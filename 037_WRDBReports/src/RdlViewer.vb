Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Microsoft.Reporting.WinForms
Imports WRDB.Project

Namespace RdlViewer

    ''' <summary>
    ''' What an .rdl report definition holds that the report window needs: its properties, parameters and data sets.
    ''' Each data set's query runs against the WRDB project, with the report's parameters as the query's parameters.
    ''' </summary>
    Public Class clsReportInfo

        Public ReadOnly Property FileName As String
        Public ReadOnly Property ReportProperties As New ReportPropertiesInfo
        Public ReadOnly Property ReportParameters As New List(Of ReportParmInfo)
        Public ReadOnly Property DataSets As New Dictionary(Of String, DatasetInfo)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(FileName As String)
            Me.FileName = FileName
        End Sub

        Public ReadOnly Property NumVisibleReportParameters As Integer
            Get
                Return ReportParameters.Where(Function(p) Not p.Hidden).Count
            End Get
        End Property

        ''' <summary>The child elements with that local name (the RDL namespace differs from version to version).</summary>
        Private Shared Function Children(Parent As XElement, ParamArray Path() As String) As IEnumerable(Of XElement)
            Dim Elements As IEnumerable(Of XElement) = {Parent}
            For Each Name As String In Path
                Dim n As String = Name
                Elements = Elements.SelectMany(Function(e) e.Elements().Where(Function(c) c.Name.LocalName = n))
            Next
            Return Elements
        End Function

        Private Shared Function Text(Parent As XElement, ParamArray Path() As String) As String
            Dim e As XElement = Children(Parent, Path).FirstOrDefault
            Return If(e Is Nothing, Nothing, e.Value)
        End Function

        ''' <summary>Reads the report definition.</summary>
        Public Sub Initialize()
            Dim Report As XElement = XDocument.Load(FileName).Root
            ReportProperties.Language = If(Text(Report, "Language"), "")
            ReportProperties.Description = If(Text(Report, "Description"), "")

            DataSets.Clear()
            For Each e As XElement In Children(Report, "DataSets", "DataSet")
                Dim ds As New DatasetInfo With {.datasetName = e.Attribute("Name").Value, .commandText = Text(e, "Query", "CommandText")}
                For Each f As XElement In Children(e, "Fields", "Field")
                    ds.fields(f.Attribute("Name").Value) = If(Text(f, "DataField"), f.Attribute("Name").Value)
                Next
                For Each q As XElement In Children(e, "Query", "QueryParameters", "QueryParameter")
                    ds.queryParameters(q.Attribute("Name").Value) = Text(q, "Value")
                Next
                DataSets(ds.datasetName) = ds
            Next

            ReportParameters.Clear()
            For Each e As XElement In Children(Report, "ReportParameters", "ReportParameter")
                Dim Parm As New ReportParmInfo With {.Name = e.Attribute("Name").Value, .DataType = If(Text(e, "DataType"), "String"),
                    .Hidden = String.Equals(Text(e, "Hidden"), "true", StringComparison.OrdinalIgnoreCase),
                    .MultiValue = String.Equals(Text(e, "MultiValue"), "true", StringComparison.OrdinalIgnoreCase)}
                Parm.Prompt = If(Text(e, "Prompt"), Parm.Name)
                Parm.DefaultValues.AddRange(Children(e, "DefaultValue", "Values", "Value").Select(Function(v) v.Value))
                For Each r As XElement In Children(e, "DefaultValue", "DataSetReference")
                    Parm.DefaultDataset = DatasetReference(r)
                Next
                For Each v As XElement In Children(e, "ValidValues", "ParameterValues", "ParameterValue")
                    Dim Value As String = Text(v, "Value")
                    Parm.Parameters.Add(New KeyValuePair(Of String, String)(Value, If(Text(v, "Label"), Value)))
                Next
                For Each r As XElement In Children(e, "ValidValues", "DataSetReference")
                    Parm.ValidDatasets.Add(DatasetReference(r))
                Next
                ReportParameters.Add(Parm)
            Next
        End Sub

        ''' <summary>A data set reference: the data set and the columns of its value and label fields.</summary>
        Private Function DatasetReference(r As XElement) As ParmDatasetInfo
            Dim Name As String = Text(r, "DataSetName")
            Dim Column As Func(Of String, String) = Function(Field) If(Field IsNot Nothing AndAlso DataSets.ContainsKey(Name) AndAlso DataSets(Name).fields.ContainsKey(Field), DataSets(Name).fields(Field), Field)
            Dim ValueColumn As String = Column(Text(r, "ValueField"))
            Dim Info As New ParmDatasetInfo With {.datasetName = Name}
            Info.fields.Add(New KeyValuePair(Of String, String)(ValueColumn, If(Column(Text(r, "LabelField")), ValueColumn)))
            Return Info
        End Function

        ''' <summary>
        ''' Gives each parameter that has no value its default: the default values (an expression such as "=Today()" is
        ''' evaluated), or the value field of the first row of the default data set.
        ''' </summary>
        Public Sub SetParameterDefaults(Project As clsProject)
            For Each Parm As ReportParmInfo In ReportParameters
                If Parm.Value IsNot Nothing Then Continue For
                If Parm.DefaultDataset IsNot Nothing Then
                    Dim dt As DataTable = GetData(Parm.DefaultDataset.datasetName, Nothing, Project)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Parm.Value = TestNull(dt.Rows(0)(Parm.DefaultDataset.fields(0).Key), "").ToString
                ElseIf Parm.DefaultValues.Count > 0 Then
                    Parm.Value = String.Join(vbCrLf, Parm.DefaultValues.Select(Function(v) If(v.StartsWith("="), Evaluate(v), v)))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Runs the data set's query against the project. Its query parameters take the values of the report parameters
        ''' they name (=Parameters!Name.Value): those in Parms, or with Parms Nothing the values held here. A parameter
        ''' with several values stands for a list (IN (@Name) becomes IN (@Name_0, @Name_1, ...)).
        ''' </summary>
        Public Function GetData(DatasetName As String, Parms As ReportParameterInfoCollection, Project As clsProject) As DataTable
            If Not DataSets.ContainsKey(DatasetName) Then Return Nothing
            Dim ds As DatasetInfo = DataSets(DatasetName)
            With Project.DB
                If Not .OpenConnection() Then Throw New ApplicationException("Unable to open the project's database.", .LastException)
                Try
                    Using cmd As DbCommand = .Connection.CreateCommand()
                        Dim Sql As String = ds.commandText
                        For Each qp As KeyValuePair(Of String, String) In ds.queryParameters
                            Dim Values As List(Of Object) = ParameterValues(qp.Value, Parms)
                            Dim Names As New List(Of String)
                            For i As Integer = 0 To Values.Count - 1
                                Dim p As DbParameter = cmd.CreateParameter()
                                p.ParameterName = If(Values.Count = 1, qp.Key, qp.Key & "_" & i)
                                p.Value = If(Values(i), DBNull.Value)
                                cmd.Parameters.Add(p)
                                Names.Add(p.ParameterName)
                            Next
                            If Values.Count <> 1 Then Sql = Regex.Replace(Sql, Regex.Escape(qp.Key) & "\b", If(Names.Count = 0, "NULL", String.Join(", ", Names)), RegexOptions.IgnoreCase)
                        Next
                        cmd.CommandText = Sql
                        If .CommandTimeout > 0 Then cmd.CommandTimeout = .CommandTimeout
                        Dim dt As New DataTable(DatasetName)
                        Using rdr As DbDataReader = cmd.ExecuteReader()
                            dt.Load(rdr)
                        End Using
                        Return dt
                    End Using
                Finally
                    .CloseConnection()
                End Try
            End With
        End Function

        ''' <summary>The values of a query parameter's expression, typed as the report parameter it names.</summary>
        Private Function ParameterValues(Expression As String, Parms As ReportParameterInfoCollection) As List(Of Object)
            Dim m As Match = Regex.Match(If(Expression, ""), "^=\s*Parameters!(\w+)\.Value\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Return New List(Of Object) From {If(Expression IsNot Nothing AndAlso Expression.StartsWith("="), Evaluate(Expression), Expression)}
            Dim Name As String = m.Groups(1).Value
            Dim Parm As ReportParmInfo = ReportParameters.FirstOrDefault(Function(p) String.Equals(p.Name, Name, StringComparison.OrdinalIgnoreCase))
            Dim Values As IEnumerable(Of String)
            If Parms IsNot Nothing AndAlso Parms(Name) IsNot Nothing Then
                Values = Parms(Name).Values
            ElseIf Parm IsNot Nothing AndAlso Parm.Value IsNot Nothing Then
                Values = {Parm.Value}
            Else
                Values = {}
            End If
            If Parm IsNot Nothing AndAlso Parm.MultiValue Then Values = Values.SelectMany(Function(v) v.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
            Dim DataType As String = If(Parm Is Nothing, "String", Parm.DataType)
            Return Values.Select(Function(v) TypedValue(v, DataType)).ToList()
        End Function

        Private Shared Function TypedValue(Value As String, DataType As String) As Object
            If Value Is Nothing Then Return Nothing
            Select Case DataType
                Case "DateTime" : Return CDate(Value)
                Case "Integer" : Return CLng(Value)
                Case "Float" : Return CDbl(Value)
                Case "Boolean" : Return CBool(Value)
                Case Else : Return Value
            End Select
        End Function

    End Class

    ''' <summary>The report's own properties.</summary>
    Public Class ReportPropertiesInfo
        Public Property Language As String = ""
        Public Property Description As String = ""
    End Class

    ''' <summary>A report parameter: its definition and the value chosen for it.</summary>
    Public Class ReportParmInfo
        Public Property Name As String
        Public Property Value As String
        Public Property Hidden As Boolean
        Public Property Prompt As String
        Public Property DataType As String
        Public Property MultiValue As Boolean
        Public ReadOnly Property DefaultValues As New List(Of String)
        ''' <summary>Fixed valid values: the value (key) and its label.</summary>
        Public ReadOnly Property Parameters As New List(Of KeyValuePair(Of String, String))
        ''' <summary>Data sets whose rows give the valid values.</summary>
        Public ReadOnly Property ValidDatasets As New List(Of ParmDatasetInfo)
        ''' <summary>The data set whose first row gives the default, if any.</summary>
        Public Property DefaultDataset As ParmDatasetInfo
    End Class

    ''' <summary>A data set that a parameter takes values from: its name and the value and label columns.</summary>
    Public Class ParmDatasetInfo
        Public datasetName As String
        Public fields As New List(Of KeyValuePair(Of String, String))
    End Class

    ''' <summary>A data set of the report: its query, query parameters, fields (name to column) and, once read, its rows.</summary>
    Public Class DatasetInfo
        Public datasetName As String
        Public commandText As String
        Public queryParameters As New Dictionary(Of String, String)
        Public fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public dataTable As DataTable
    End Class

End Namespace
