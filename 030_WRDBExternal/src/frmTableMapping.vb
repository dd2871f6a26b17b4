Imports System.IO
Imports WRDB.DataSource
Imports WRDB.DBProviders
Imports WRDB.Project

''' <summary>
''' Makes or edits a table configuration: which external table (or data file table) is read, which of
''' its fields holds each WRDB field, and which stations, parameters and dates are brought in. OK
''' stores it with clsConnections under the connection and the configuration name
''' (TableConnectionName), where clsExternalData reads it.
''' </summary>
Public Class frmTableMapping

    ''' <summary>The WRDB fields, in the order of clsTableMapping.alFieldNames (see clsExternalData.BuildSQL).</summary>
    Private Shared ReadOnly FieldTypes() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                                  "Date", "Year_Month (YYYYMM)", "Day of Month", "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated", "Create_Update",
                                   "Owner", "Track_ID"}
    Private Const NoField As String = "(None)"
    Private Const AllTables As String = "(All)"

    Private ConnectionName As String = ""
    Private DataSource As clsData = Nothing
    Private DB As clsDB = Nothing
    Private cboFields As New List(Of ComboBox)

    ''' <summary>The name of the table configuration; empty for a new one until OK.</summary>
    Public Property TableConnectionName As String = ""

    ''' <summary>Maps a data file; the configuration is kept under the connection "DataFiles".</summary>
    Public Sub New(DataSource As clsData)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.DataSource = DataSource
        ConnectionName = "DataFiles"
        AddFieldRows()
    End Sub

    ''' <summary>Maps a table of a stored connection; an empty TableConnectionName makes a new configuration.</summary>
    Public Sub New(ConnectionName As String, TableConnectionName As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.ConnectionName = ConnectionName
        Me.TableConnectionName = TableConnectionName
        AddFieldRows()
    End Sub

    Private Sub AddFieldRows()
        tblFields.RowCount = FieldTypes.Length
        For i As Integer = 0 To FieldTypes.Length - 1
            Dim cbo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill, .Name = "cboField" & i}
            tblFields.Controls.Add(New Label With {.Text = FieldTypes(i), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, i)
            tblFields.Controls.Add(cbo, 1, i)
            cboFields.Add(cbo)
        Next
    End Sub

    Private Sub frmTableMapping_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            txtName.Text = TableConnectionName
            ' The name is the key of a stored configuration (for a data file, its file name).
            txtName.ReadOnly = TableConnectionName <> ""
            If DataSource IsNot Nothing Then
                ' A file with no tables of its own is read as one table named after the file.
                Dim Tables As List(Of String) = DataSource.TableNames
                If Tables.Count = 0 Then
                    cboTableName.Items.Add(Path.GetFileName(DataSource.FileName))
                Else
                    If Tables.Count > 1 Then cboTableName.Items.Add(AllTables)
                    cboTableName.Items.AddRange(Tables.ToArray)
                End If
            Else
                With clsConnections.ConnectionInfo(ConnectionName)
                    DB = clsDB.GetDataProvider(.DatabaseType, .ServerAddress, .DatabaseName, .UserName, .Password, 0)
                End With
                cboTableName.Items.AddRange(DB.GetTableViewList.ToArray)
            End If

            If TableConnectionName <> "" Then ShowMapping(clsConnections.TableMappingInfo(ConnectionName, TableConnectionName))
            If cboTableName.SelectedIndex = -1 AndAlso cboTableName.Items.Count > 0 Then cboTableName.SelectedIndex = 0
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmTableMapping_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If DB IsNot Nothing Then DB.Dispose()
    End Sub

    ''' <summary>Shows a stored configuration.</summary>
    Private Sub ShowMapping(Mapping As clsTableMapping)
        With Mapping
            If cboTableName.Items.Contains(.TableName) Then cboTableName.Text = .TableName
            chkBypassMapping.Checked = .BypassMapping
            For i As Integer = 0 To Math.Min(.alFieldNames.Count, cboFields.Count) - 1
                If cboFields(i).Items.Contains(.alFieldNames(i)) Then cboFields(i).Text = .alFieldNames(i)
            Next
            FillList(lstStations, .alAvailStations, .alSelectedStations)
            FillList(lstParameters, .alAvailParameters, .alSelectedParameters)
            chkMinDate.Checked = .MinDate <> Date.MinValue
            If chkMinDate.Checked Then dtpMinDate.Value = .MinDate
            chkMaxDate.Checked = .MaxDate.Year < 9999
            If chkMaxDate.Checked Then dtpMaxDate.Value = .MaxDate
        End With
    End Sub

    ''' <summary>Fills a list with the available items, checking those selected (and any checked before).</summary>
    Private Sub FillList(lst As CheckedListBox, Avail As IEnumerable, Selected As IEnumerable)
        Dim Checked As New List(Of String)(lst.CheckedItems.Cast(Of String))
        For Each s As String In Selected
            Checked.Add(s)
        Next
        lst.Items.Clear()
        For Each s As String In Avail
            If Not lst.Items.Contains(s) Then lst.Items.Add(s, Checked.Contains(s))
        Next
    End Sub

    Private Sub cboTableName_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboTableName.SelectedIndexChanged
        Try
            Dim Fields As New List(Of String)
            If DataSource IsNot Nothing Then
                If DataSource.TableNames.Contains(cboTableName.Text) Then DataSource.ActiveTable = cboTableName.Text
                Fields.AddRange(DataSource.FieldNames)
            Else
                Fields.AddRange(DB.GetColumnList(cboTableName.Text))
            End If
            ' A field keeps its choice where the new table has it; else a field of the same name is chosen.
            For i As Integer = 0 To cboFields.Count - 1
                Dim Current As String = cboFields(i).Text
                cboFields(i).Items.Clear()
                cboFields(i).Items.Add(NoField)
                cboFields(i).Items.AddRange(Fields.ToArray)
                Dim Same As String = Fields.Find(Function(f) f.Equals(FieldTypes(i), StringComparison.OrdinalIgnoreCase))
                cboFields(i).Text = If(Fields.Contains(Current), Current, If(Same, NoField))
            Next
            ' A data file knows its own stations and parameters.
            If DataSource IsNot Nothing Then btnFillLists.PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Lists the stations and parameters found in the table (in the fields mapped to Station_ID and PCode).</summary>
    Private Sub btnFillLists_Click(sender As Object, e As System.EventArgs) Handles btnFillLists.Click
        Try
            Cursor = Cursors.WaitCursor
            If DataSource IsNot Nothing Then
                FillList(lstStations, DataSource.StationIDs, {})
                FillList(lstParameters, DataSource.PCodes, {})
            Else
                Dim FieldStation As String = If(chkBypassMapping.Checked, FieldTypes(0), cboFields(0).Text)
                Dim FieldPCode As String = If(chkBypassMapping.Checked, FieldTypes(1), cboFields(1).Text)
                If FieldStation <> NoField Then FillList(lstStations, DB.GetRecordList(cboTableName.Text, FieldStation), {})
                If FieldPCode <> NoField Then FillList(lstParameters, DB.GetRecordList(cboTableName.Text, FieldPCode), {})
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            If txtName.Text.Trim = "" Or cboTableName.Text = "" Then
                WarningMsg("You must enter a name for the table configuration and select a table.")
                Return
            End If
            Dim FieldNames As New ArrayList
            For Each cbo As ComboBox In cboFields
                FieldNames.Add(If(cbo.Text = "", NoField, cbo.Text))
            Next
            Dim Mapping As New clsTableMapping(txtName.Text.Trim, cboTableName.Text, chkBypassMapping.Checked, FieldNames,
                                               New ArrayList(lstStations.Items), New ArrayList(lstStations.CheckedItems),
                                               New ArrayList(lstParameters.Items), New ArrayList(lstParameters.CheckedItems),
                                               If(chkMinDate.Checked, dtpMinDate.Value.Date, Date.MinValue),
                                               If(chkMaxDate.Checked, dtpMaxDate.Value.Date, Date.MaxValue))
            If Not Mapping.Validate Then
                WarningMsg("Names of the configuration, tables, fields, stations and parameters may not hold the ` character.")
                Return
            End If
            TableConnectionName = Mapping.TableConnectionName
            clsConnections.TableMappingInfo(ConnectionName, TableConnectionName) = Mapping
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
