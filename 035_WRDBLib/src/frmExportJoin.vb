''' <summary>
''' A dialog that lets the user pick columns from a Data table and six lookup tables in a checkable
''' tree. It turns those picks into one SELECT that left-joins each chosen lookup table on its key
''' field. The query can optionally group on the picked fields and aggregate Result. It then asks
''' for an output file, exports the query's rows there and opens the file. Load must fill both the
''' tree and KeyFields before BuildSQL runs. The check-event handlers keep each table node's check
''' consistent with its field nodes, and BuildSQL reads only checked field nodes.
''' </summary>
Public Class frmExportJoin

    ''' <summary>
    ''' Maps each lookup table's node Name to the column it shares with Data, used on both sides of
    ''' the join condition; Data itself has no entry.
    ''' </summary>
    Private KeyFields As New Dictionary(Of String, String)

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Shows the query first; BuildSQL is called again for the export and yields the same text
        ' because the tree and options have not changed in between.
        MessageBox.Show(BuildSQL())

        Dim outputFile = ""
        Dim browseDialog As New SaveFileDialog
        With browseDialog
            .AddExtension = True
            .CheckPathExists = True
            ' Starts in the folder remembered from the last export, or a WRDB folder under My
            ' Documents the first time.
            .InitialDirectory = GetSetting("WRDB6", "Settings", "ExportDirectory", System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
            .SupportMultiDottedExtensions = False
            .DefaultExt = ".txt"
            .Filter = "Tab-separated Text File|*.txt"
            .FilterIndex = 0
            .OverwritePrompt = True
            .ValidateNames = True
            If .ShowDialog(Me) = DialogResult.OK Then
                ' Choose is one-based on FilterIndex; with the single filter, index 1 maps to
                ' "txt", so a typed name such as "results.csv" is saved as "results.txt".
                outputFile = System.IO.Path.ChangeExtension(.FileName, Choose(.FilterIndex, "txt", "xlsx", "xls", "db", "dbf", "bmd", "bmd2", "wdm", "txt"))
                SaveSetting("WRDB6", "OutputExport", "FilterIndex", CStr(.FilterIndex))
                SaveSetting("WRDB6", "Settings", "ExportDirectory", System.IO.Path.GetDirectoryName(.FileName))
                .Dispose()
            Else
                ' Cancelling leaves before anything is exported or saved, and the form stays open.
                .Dispose()
                Exit Sub
            End If
        End With
        browseDialog = Nothing

        ' Exports the TempData table through the generated query into the chosen file.
        modWRDB.Project.ExportTable(WRDB.Project.clsProject.TempData, outputFile, BuildSQL, True)

        ' Opens the file with whatever program the shell associates with its extension.
        Diagnostics.Process.Start(outputFile)

        ' Paired with the GetControlValues call at the end of Load, under the same "WRDB6" key.
        SaveControlValues("WRDB6", Me)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree on each load: Data's twelve fields start checked and every lookup table
    ''' starts unchecked, so by default no joins are made. Each table node's Name doubles as its SQL
    ''' alias and KeyFields key, while Text is only the label shown.
    ''' </summary>
    Private Sub frmExportMult_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            With tvFields
                .Nodes.Clear()

                .Nodes.Add(New TreeNode With {.Text = "Data Table", .Name = "Data", .Checked = True})
                With .Nodes.Item("Data")
                    .Nodes.Add(New TreeNode("Station_ID"))
                    .Nodes.Add(New TreeNode("PCode"))
                    .Nodes.Add(New TreeNode("Date_Time"))
                    .Nodes.Add(New TreeNode("Depth_M"))
                    .Nodes.Add(New TreeNode("LEW_Pct"))
                    .Nodes.Add(New TreeNode("Agency"))
                    .Nodes.Add(New TreeNode("CCode"))
                    .Nodes.Add(New TreeNode("SCode"))
                    .Nodes.Add(New TreeNode("LCode"))
                    .Nodes.Add(New TreeNode("QCode"))
                    .Nodes.Add(New TreeNode("RCode"))
                    .Nodes.Add(New TreeNode("Result"))
                    For Each x As TreeNode In .Nodes
                        x.Checked = True
                    Next
                    .ExpandAll()
                End With

                .Nodes.Add(New TreeNode With {.Text = "Stations Table", .Name = "Stations", .Checked = False})
                With .Nodes.Item("Stations")
                    .Nodes.Add(New TreeNode("Station_Name"))
                    .Nodes.Add(New TreeNode("Station_Type"))
                    .Nodes.Add(New TreeNode("Data_Freq"))
                    .Nodes.Add(New TreeNode("Latitude"))
                    .Nodes.Add(New TreeNode("Longitude"))
                    .Nodes.Add(New TreeNode("Elevation"))
                    .Nodes.Add(New TreeNode("HUC"))
                    .Nodes.Add(New TreeNode("Branch_ID"))
                    .Nodes.Add(New TreeNode("River_Mile"))
                    .Nodes.Add(New TreeNode("Reach_ID"))
                    .Nodes.Add(New TreeNode("Dr_Area"))
                    .Nodes.Add(New TreeNode("Agency"))
                    .Nodes.Add(New TreeNode("Ref_ID"))
                    .Nodes.Add(New TreeNode("Remarks"))
                    .Nodes.Add(New TreeNode("Other"))
                    .Nodes.Add(New TreeNode("WaterBodyType"))
                    .Nodes.Add(New TreeNode("Basin_Name"))
                    .Nodes.Add(New TreeNode("State"))
                    .Nodes.Add(New TreeNode("County_Name"))
                    .Nodes.Add(New TreeNode("FIPS_Code"))
                    .Nodes.Add(New TreeNode("EcoRegion"))
                    .Nodes.Add(New TreeNode("PlanRegion"))
                    ' .Name is the enclosing table node's Name, "Stations"; the key column itself
                    ' is not offered as a field because Data already supplies it.
                    KeyFields.Add(.Name, "Station_ID")
                End With

                .Nodes.Add(New TreeNode With {.Text = "PCodes Table", .Name = "PCodes", .Checked = False})
                With .Nodes.Item("PCodes")
                    .Nodes.Add(New TreeNode("Anal_Name"))
                    .Nodes.Add(New TreeNode("Units"))
                    .Nodes.Add(New TreeNode("Test_Method"))
                    .Nodes.Add(New TreeNode("Det_Limit"))
                    .Nodes.Add(New TreeNode("Sig_Figs"))
                    .Nodes.Add(New TreeNode("Min_Limit"))
                    .Nodes.Add(New TreeNode("Max_Limit"))
                    .Nodes.Add(New TreeNode("Min_Criteria"))
                    .Nodes.Add(New TreeNode("Max_Criteria"))
                    KeyFields.Add(.Name, "PCode")
                End With

                .Nodes.Add(New TreeNode With {.Text = "CCodes Table", .Name = "CCodes", .Checked = False})
                With .Nodes.Item("CCodes")
                    .Nodes.Add(New TreeNode("CCode_Name"))
                    .Nodes.Add(New TreeNode("Description"))
                    KeyFields.Add(.Name, "CCode")
                End With

                .Nodes.Add(New TreeNode With {.Text = "RCodes Table", .Name = "RCodes", .Checked = False})
                With .Nodes.Item("RCodes")
                    .Nodes.Add(New TreeNode("Description"))
                    .Nodes.Add(New TreeNode("Calc_Stats"))
                    .Nodes.Add(New TreeNode("NonDetect_PCode"))
                    .Nodes.Add(New TreeNode("NonDetect_Result"))
                    .Nodes.Add(New TreeNode("Detect_Mult"))
                    KeyFields.Add(.Name, "RCode")
                End With

                .Nodes.Add(New TreeNode With {.Text = "QCodes Table", .Name = "QCodes", .Checked = False})
                With .Nodes.Item("QCodes")
                    .Nodes.Add(New TreeNode("QCode_Name"))
                    .Nodes.Add(New TreeNode("Description"))
                    KeyFields.Add(.Name, "QCode")
                End With

                .Nodes.Add(New TreeNode With {.Text = "Agencies Table", .Name = "Agencies", .Checked = False})
                With .Nodes.Item("Agencies")
                    .Nodes.Add(New TreeNode("Agency_Name"))
                    .Nodes.Add(New TreeNode("Description"))
                    KeyFields.Add(.Name, "Agency")
                End With
            End With

            ' Runs after the tree exists; any exception while building or restoring is caught and
            ' ignored, leaving whatever nodes were already added.
            GetControlValues("WRDB6", Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuExpand_Collapse_Click(sender As Object, e As EventArgs) Handles mnuExpand.Click, mnuCollapse.Click
        With Me.tvFields
            ' One handler serves both menu items, and sender tells them apart.
            If sender Is mnuExpand Then
                .ExpandAll()
            Else
                .CollapseAll()
            End If
        End With
    End Sub

    Private Sub tvFields_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tvFields.AfterCheck
        ' Check changes made in code arrive with Action Unknown and are skipped, so Toggle's own
        ' assignments do not re-enter this handler.
        If e.Action = TreeViewAction.Unknown Then Exit Sub
        Toggle(e)
    End Sub

    ''' <summary>
    ''' A table node click copies its state to every field; a field click checks the table node when
    ''' at least one sibling field is checked. For example, unchecking the last checked Stations
    ''' field clears "Stations Table".
    ''' </summary>
    Private Sub Toggle(e As TreeViewEventArgs)
        With e.Node
            If .Parent Is Nothing Then 'for parent node click
                For Each x As TreeNode In .Nodes
                    x.Checked = .Checked
                Next
            Else 'for child node click
                Dim selected = 0
                For Each x As TreeNode In .Parent.Nodes
                    selected += IIf(x.Checked, 1, 0)
                Next
                .Parent.Checked = selected > 0
            End If
        End With
    End Sub

    Private Sub tvFields_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvFields.AfterSelect
        With e.Node
            If .Parent Is Nothing Then
                .Toggle()
            Else
                ' Setting Checked here raises AfterCheck with Action Unknown, which is ignored, so
                ' Toggle is called directly.
                .Checked = Not .Checked
                Toggle(e)
            End If

            ' Clearing the selection lets a second click on the same node raise AfterSelect again.
            tvFields.SelectedNode = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Walks table nodes in tree order. For example, with Data.Station_ID, Data.Result and
    ''' Stations.Station_Name checked and grouping on Avg, it gives "SELECT Data.Station_ID AS
    ''' Station_ID, AVG(Data.Result) AS Avg_Result, Stations.Station_Name AS Station_Name FROM (T
    ''' Data LEFT OUTER JOIN Stations on Data.Station_ID = Stations.Station_ID) GROUP BY
    ''' Data.Station_ID, Stations.Station_Name ORDER BY" plus the same list.
    ''' </summary>
    Private Function BuildSQL() As String
        Dim fields = ""
        Dim joins = modWRDB.Project.DB.FullTableName(WRDB.Project.clsProject.TempData) + " Data"
        Dim joinsWhere = ""
        Dim group = ""
        ' One case-insensitive alias set spans the whole query; because Data is walked first,
        ' Data.Agency keeps "Agency" and a checked Stations.Agency becomes "Stations_Agency".
        Dim aliases As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        With tvFields
            For Each node As TreeNode In .Nodes
                For Each subnode As TreeNode In node.Nodes
                    If subnode.Checked Then
                        If chkGroup.Checked Then
                            If subnode.Text = "Result" Then
                                ' SelectedIndex -1 (no choice) is clamped to 0, giving Min; 1
                                ' gives Max and 2 gives Avg.
                                Dim aggFunc As String = Choose(Math.Max(cboAggregate.SelectedIndex, 0) + 1, "Min", "Max", "Avg")
                                ' Result is aggregated instead of grouped, and its alias, such as
                                ' Min_Result, does not go through UniqueAlias.
                                fields &= IIf(fields = "", "", ", ") & String.Format("{0}({1}.{2}) AS {3}_{4}", aggFunc.ToUpper, node.Name, subnode.Text, aggFunc, subnode.Text)
                            Else
                                ' With grouping on, every checked field other than Result is both
                                ' selected and added to GROUP BY.
                                fields &= IIf(fields = "", "", ", ") & String.Format("{0}.{1} AS {2}", node.Name, subnode.Text, UniqueAlias(aliases, node.Name, subnode.Text))
                                group &= IIf(group = "", "", ", ") & String.Format("{0}.{1}", node.Name, subnode.Text)
                            End If
                        Else
                            fields &= IIf(fields = "", "", ", ") & String.Format("{0}.{1} AS {2}", node.Name, subnode.Text, UniqueAlias(aliases, node.Name, subnode.Text))
                        End If
                    End If
                Next

                ' Data is the FROM table itself, so it needs no join and has no KeyFields entry.
                If node.Name <> "Data" Then
                    Dim firstChecked = False
                    For Each subnode As TreeNode In node.Nodes
                        If subnode.Checked Then
                            firstChecked = True
                            Exit For
                        End If
                    Next
                    Dim key = KeyFields.Item(node.Name)
                    ' Each join opens a parenthesis before the accumulated FROM text and closes it
                    ' after its ON clause, so two joins nest as ((T Data LEFT OUTER JOIN A ...)
                    ' LEFT OUTER JOIN B ...).
                    If firstChecked Then
                        joins = "(" & joins
                        joinsWhere &= String.Format("LEFT OUTER JOIN {0} on Data.{1} = {2}.{3}) ", node.Name, key, node.Name, key)
                    End If
                End If
            Next

            ' ORDER BY repeats the GROUP BY list; without grouping the rows keep the order of the
            ' source.
            Dim sqlStr = String.Format("SELECT {0} FROM {1} {2}", fields, joins, joinsWhere) & _
                         IIf(group <> "", " GROUP BY " & group, "") & _
                         IIf(group <> "", String.Format(" ORDER BY {0}", group), "")

            Return sqlStr
        End With
    End Function

    ''' <summary>
    ''' Returns the field name as the column alias, prefixed with the table name when that alias
    ''' is already taken.
    ''' </summary>
    Private Function UniqueAlias(aliases As HashSet(Of String), tableName As String, fieldName As String) As String
        Dim name = fieldName
        ' HashSet.Add returns False on a repeat. For example, CCodes.Description takes
        ' "Description" and a later RCodes.Description gets "RCodes_Description". The prefixed
        ' name is added without being checked again.
        If Not aliases.Add(name) Then
            name = tableName & "_" & fieldName
            aliases.Add(name)
        End If
        Return name
    End Function
End Class
