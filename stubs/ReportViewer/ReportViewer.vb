' Stand-in for the report viewer control (Microsoft.Reporting.WinForms), which is not to be had here; it renders no
' report. Written from 037's calls (frmReporting, clsReportMetricos): it holds the report path, the parameters and the
' data sources, reads the data set and parameter names from the .rdl file, and on RefreshReport shows the parameters
' and each data source's rows in a grid. A server report only shows where it would come from.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Class ReportParameter
        Public Property Name As String
        Public ReadOnly Property Values As New List(Of String)
        Public Property Visible As Boolean

        Public Sub New(name As String, value As String, visible As Boolean)
            Me.Name = name
            Values.Add(value)
            Me.Visible = visible
        End Sub
    End Class

    Public Class ReportParameterInfo
        Public Property Name As String
        ''' <summary>
        ''' Here this is the text of the DataType element in the .rdl; in the real library it is a
        ''' ParameterDataType enum value.
        ''' </summary>
        Public Property DataType As String
        Public Property Prompt As String
        Public Property Values As IList(Of String) = New List(Of String)
    End Class

    Public Class ReportParameterInfoCollection
        Inherits ReadOnlyCollection(Of ReportParameterInfo)

        Friend Sub New(list As IList(Of ReportParameterInfo))
            MyBase.New(list)
        End Sub

        ''' <summary>The parameter of that name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As ReportParameterInfo
            Get
                Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        ''' <summary>
        ''' This stub accepts only a DataTable; the real ReportDataSource also has constructors that
        ''' take any object or an IEnumerable.
        ''' </summary>
        Public Sub New(name As String, dataSourceValue As DataTable)
            Me.Name = name
            Value = dataSourceValue
        End Sub
    End Class

    Public Class ReportErrorEventArgs
        Inherits EventArgs
        Public ReadOnly Property Exception As Exception
        Public Property Handled As Boolean

        Public Sub New(ex As Exception)
            Exception = ex
        End Sub
    End Class

    ''' <summary>A report run from an .rdl file with data sources handed in by the caller.</summary>
    Public Class LocalReport
        Private ReadOnly Parameters As New Dictionary(Of String, ReportParameter)(StringComparer.OrdinalIgnoreCase)

        Public Property ReportPath As String = ""
        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

        Public Sub SetParameters(parameter As ReportParameter)
            Parameters(parameter.Name) = parameter
        End Sub

        ''' <summary>The elements of the report definition with that local name, at any depth.</summary>
        Private Function Definition(name As String) As IEnumerable(Of XElement)
            Return XDocument.Load(ReportPath).Descendants().Where(Function(e) e.Name.LocalName = name)
        End Function

        Private Shared Function Child(e As XElement, name As String) As String
            Dim c As XElement = e.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
            Return If(c Is Nothing, Nothing, c.Value)
        End Function

        Public Function GetDataSourceNames() As IList(Of String)
            Return Definition("DataSet").Select(Function(e) e.Attribute("Name").Value).ToList()
        End Function

        ''' <summary>The report's parameters, with the values set (none where none was set).</summary>
        Public Function GetParameters() As ReportParameterInfoCollection
            Dim list As New List(Of ReportParameterInfo)
            For Each e As XElement In Definition("ReportParameter")
                Dim p As New ReportParameterInfo With {.Name = e.Attribute("Name").Value, .DataType = Child(e, "DataType"), .Prompt = Child(e, "Prompt")}
                If Parameters.ContainsKey(p.Name) Then p.Values = Parameters(p.Name).Values.ToList()
                list.Add(p)
            Next
            Return New ReportParameterInfoCollection(list)
        End Function

        Friend ReadOnly Property ParameterValues As IEnumerable(Of ReportParameter)
            Get
                Return Parameters.Values
            End Get
        End Property
    End Class

    Public Class ReportServerCredentials
        Public Property NetworkCredentials As ICredentials
    End Class

    Public Class ServerReport
        Public Property Timeout As Integer
        Public Property ReportServerUrl As Uri
        Public ReadOnly Property ReportServerCredentials As New ReportServerCredentials
        Public Property ReportPath As String = ""
    End Class

    ''' <summary>The viewer: a tool strip ("toolStrip1") above the report area.</summary>
    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly ToolStrip As New ToolStrip With {.Name = "toolStrip1", .Dock = DockStyle.Top}
        Private ReadOnly lblReport As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6)}
        Private ReadOnly tabData As New TabControl With {.Dock = DockStyle.Fill}

        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local
        Public Property LocalReport As New LocalReport
        Public Property ServerReport As New ServerReport

        Public Event ReportError(sender As Object, e As ReportErrorEventArgs)

        Public Sub New()
            Controls.Add(tabData)
            Controls.Add(lblReport)
            Controls.Add(ToolStrip)
        End Sub

        ''' <summary>Forgets the report, its parameters and data sources.</summary>
        Public Sub Reset()
            LocalReport = New LocalReport
            ServerReport = New ServerReport
            ProcessingMode = ProcessingMode.Local
            lblReport.Text = ""
            tabData.TabPages.Clear()
        End Sub

        ''' <summary>
        ''' This runs at once on the calling thread, while the real viewer processes the report in
        ''' the background. Failures are still passed to ReportError, as in the real control.
        ''' </summary>
        Public Sub RefreshReport()
            tabData.TabPages.Clear()
            Try
                If ProcessingMode = ProcessingMode.Remote Then
                    lblReport.Text = String.Format("Server report {0} from {1} (a report server is not reached here)", ServerReport.ReportPath, ServerReport.ReportServerUrl)
                    Exit Sub
                End If
                With LocalReport
                    Dim Names As IList(Of String) = .GetDataSourceNames()
                    For Each Name As String In Names
                        If Not .DataSources.Any(Function(d) String.Equals(d.Name, Name, StringComparison.OrdinalIgnoreCase)) Then
                            Throw New InvalidOperationException(String.Format("A data source instance has not been supplied for the data source '{0}'.", Name))
                        End If
                    Next
                    lblReport.Text = "Report: " & Path.GetFileNameWithoutExtension(.ReportPath) & vbCrLf &
                        String.Join(vbCrLf, .ParameterValues.Select(Function(p) p.Name & " = " & String.Join(", ", p.Values)))
                    For Each Source As ReportDataSource In .DataSources
                        Dim Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = Source.Value}
                        Dim Page As New TabPage(Source.Name)
                        Page.Controls.Add(Grid)
                        tabData.TabPages.Add(Page)
                    Next
                End With
            Catch ex As Exception
                Dim e As New ReportErrorEventArgs(ex)
                RaiseEvent ReportError(Me, e)
                lblReport.Text = If(e.Handled, "", ex.Message)
            End Try
        End Sub

    End Class

End Namespace
