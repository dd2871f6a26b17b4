' Builds database SQL from the active browser's table for three jobs on the main form. The first
' creates a saved view that joins the data to its support tables and adds derived non-detect,
' statistics and criteria columns. The second composes the data-selection query for the create,
' create-from-all-browsers, append and drilldown options. The third reruns a stored selection. The
' selection text is shared through the ActiveQuerySelect application setting: SelectBuildQuery
' reads it as the prior query for append and drilldown, and ReselectData reads it, fills its
' <Data_Fields> placeholder and passes it to SelectData. All three rely on Project.DB for
' provider-specific bracketing, casting and execution.
Imports WRDB.Data.Utilities
Imports WRDB.Common
Imports WRDB.Conversions
Imports WRDB.Samples
Imports WRDB.Browsers
Imports WRDB.Project
Imports WRDB.Import
Imports WRDB.Graphs
Imports WRDB.Reports
Imports WRDB.GIS
Imports WRDB.DBProviders
Imports Microsoft.Office.Interop
Imports Ookii.Dialogs.WinForms

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Creates a SQL view for a WRDB-formatted table that will easily integrate with other
    ''' applications.
    ''' </summary>
    Friend Sub OutputView()
        ' Every failure is reported through ErrorMsg rather than thrown to the caller, including
        ' SQL that the server rejects when the view is created.
        Try

            ' Access databases are refused before anything is shown or changed, so no view is
            ' dropped or created there.
            If Project.DB.DatabaseType = DBProviders.clsDB.enumDBType.Access Then
                WarningMsg("This feature is not available for Microsoft Access.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            frmInfoMsg.ShowInfoMsg("Create Saved View", "This will create a new (or overwrite an existing) named view that will be saved in the database. " & _
             "The view will be based upon the selected table and add additional fields that can be useful to external applications like Power BI, Report Builder, " & _
             "and Excel. Please refer to the documentation about the contents of these additional fields." & _
             "\n\nAdditional useful fields from multiple support tables will be added to this view (e.g., Station_Name, PCode Units, etc.) that will allow you to create " & _
             "reports or graphs without needing to 'Join' to other tables." & _
             "\n\nThe RCodes table will be used to determine whether statistics are desired for a given code, whether a record should be considered to be a non-detect " & _
             "value, and if so, how the Result should be calculated for the purposes of computing statistics." & _
             "\n\nThe new view will also determine criteria limits based on the contents of the PCodes and Criteria support tables. Note that the Project Preference " & _
             "Reporting and Graphing--Criteria Regulatory Group will be used to select criteria overrides from the Criteria table (if they exist). If there are no matching " & _
             "criteria overrides, the criteria found in the PCodes table will be adopted to evaluate whether exceedances have occurred.")

            ' Permission is checked after the explanation is shown, but before any name is asked
            ' for or any view is touched.
            If Project.HasViewPermissions = False Then
                WarningMsg("You do not currently have permissions to manage views in this database. Contact your database administrator and request privileges to create " & _
                 "and delete views.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' The active browser's table name is offered as the default. InputBox returns an empty
            ' string when the user cancels, which ends the operation here.
            Dim newViewName As String = InputBox("Enter the desired name of the new view:", "Create Saved View", ActiveBrowser.TableName)
            If newViewName = "" Then
                Exit Sub
            End If

            ' The project data prefix is added after input, so the existence check, drop and
            ' create all use the full name. For example, typing Sites with a prefix of x_ targets
            ' the view x_Sites.
            newViewName = Project.DataPrefix & newViewName
            If Project.DB.ViewExists(newViewName) Then
                ' Only a Cancel result from the warning stops the overwrite; any other answer goes
                ' on to the drop.
                If WarningMsg("This view already exists. Do you want to overwrite it?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            ' The drop runs whether or not the view existed, and it comes before the new SQL is
            ' built and executed. If creation later fails, no view of this name remains.
            Project.DB.DropView(newViewName)

            ' The view keeps every column of the source table (dta.*) and adds names from
            ' Stations, PCodes, CCodes, QCodes, RCodes and two aliases of Validation filtered by
            ' Field_Name. All joins are LEFT OUTER, so data rows without a matching support row
            ' still appear, with NULLs in the added columns. A Criteria row joins only on PCode
            ' and on a RegGroup that equals the project's regulatory group or is NULL. Each
            ' matching Criteria row yields its own output row.
            Dim sql As String = String.Format(vbNewLine & vbNewLine & _
                "--include all raw data from table first" & vbNewLine & _
                "SELECT dta.*, " & vbNewLine & vbNewLine & _
                "--include selected fields from linked support tables" & vbNewLine & _
                "Stations.Station_Name AS Station_Name," & vbNewLine & _
                "Stations.Latitude AS Latitude," & vbNewLine & _
                "Stations.Longitude AS Longitude," & vbNewLine & _
                "Stations.River_Mile AS River_Mile," & vbNewLine & _
                "Stations.HUC AS HUC," & vbNewLine & vbNewLine & _
                "PCodes.Anal_Name AS PCode_Name," & vbNewLine & _
                "PCodes.Units AS Units," & vbNewLine & vbNewLine & _
                "CCodes.CCode_Name AS CCode_Name," & vbNewLine & _
                "QCodes.QCode_Name AS QCode_Name," & vbNewLine & _
                "RCodes.Description AS RCode_Name," & vbNewLine & _
                "LCodes.Description AS LCode_Name," & vbNewLine & _
                "SCodes.Description AS SCode_Name," & vbNewLine & vbNewLine & _
                "--enter 1 if is a non-detect value; 0 otherwise (makes it easy to sum non-detect values)" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.RCode IS NULL THEN 0" & vbNewLine & _
                "    WHEN COALESCE(CAST(RCodes.NonDetect_PCode AS INT),0) <> 0 OR COALESCE(CAST(RCodes.NonDetect_Result AS INT),0) <> 0 THEN 1" & vbNewLine & _
                "    ELSE 0" & vbNewLine & _
                "END AS Is_NonDetect," & vbNewLine & vbNewLine & _
                "--enter 1 if statistics should be calculated; 0 otherwise (makes it easy to sum stat values)" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.RCode IS NULL THEN 1" & vbNewLine & _
                "    WHEN COALESCE(CAST(RCodes.Calc_Stats AS INT),0) <> 0 THEN 1" & vbNewLine & _
                "    ELSE 0" & vbNewLine & _
                "END AS Is_CalcStats," & vbNewLine & vbNewLine & _
                "--detection limit from PCodes table" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "    ELSE PCodes.Det_Limit" & vbNewLine & _
                "END AS Det_Limit," & vbNewLine & vbNewLine & _
                "--sig figs from PCodes table" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "    ELSE PCodes.Sig_Figs" & vbNewLine & _
                "END AS Sig_Figs," & vbNewLine & vbNewLine & _
                "--if is non-detect value then apply appropriate multiplier or NULL if don't want to calculate statistics" & vbNewLine & _
                "CASE " & vbNewLine & _
                "    WHEN dta.RCode IS NULL THEN dta.Result" & vbNewLine & _
                "    WHEN RCodes.Calc_Stats IS NULL OR CAST(RCodes.Calc_Stats AS INT)=0 THEN NULL" & vbNewLine & _
                "    WHEN RCodes.Detect_Mult IS NULL THEN dta.Result" & vbNewLine & _
                "    WHEN (dta.Result IS NULL OR CAST(RCodes.NonDetect_PCode AS INT)<>0) AND PCodes.Det_Limit IS NOT NULL THEN PCodes.Det_Limit * RCodes.Detect_Mult" & vbNewLine & _
                "    WHEN dta.Result IS NOT NULL AND CAST(RCodes.NonDetect_Result AS INT)<>0 THEN dta.Result * RCodes.Detect_Mult" & vbNewLine & _
                "    ELSE NULL" & vbNewLine & _
                "END AS Calc_Result," & vbNewLine & vbNewLine & _
                "--min/max criteria from PCodes table, possibly overridden by Criteria table (but does not yet obey Month_List or Priority columns)" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Other         = Criteria.Other         THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Min_Criteria" & vbNewLine & _
                "    WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "    ELSE PCodes.Min_Criteria" & vbNewLine & _
                "END AS Min_Criteria," & vbNewLine & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Other         = Criteria.Other         THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Max_Criteria" & vbNewLine & _
                "    WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "    ELSE PCodes.Max_Criteria" & vbNewLine & _
                "END AS Max_Criteria," & vbNewLine & vbNewLine & _
                "--criteria group to idenify where the criteria came from" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Other         = Criteria.Other         THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.CritGroup" & vbNewLine & _
                "    WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "    ELSE 'PCODE TABLE'" & vbNewLine & _
                "END AS CritGroup," & vbNewLine & vbNewLine & _
                "--enter 1 if is an exceedance; 0 otherwise (makes it easy to sum exceedance values)" & vbNewLine & _
                "CASE" & vbNewLine & _
                "    WHEN dta.Result IS NULL OR dta.PCode IS NULL THEN 0" & vbNewLine & _
                "    WHEN dta.Result < COALESCE(" & vbNewLine & _
                "        CASE" & vbNewLine & _
                "        WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Other         = Criteria.Other         THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Min_Criteria" & vbNewLine & _
                "        WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "        ELSE PCodes.Min_Criteria" & vbNewLine & _
                "        END,-99999) THEN 1" & vbNewLine & _
                "    WHEN dta.Result > COALESCE(" & vbNewLine & _
                "        CASE" & vbNewLine & _
                "        WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Other         = Criteria.Other         THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Max_Criteria" & vbNewLine & _
                "        WHEN dta.PCode IS NULL THEN NULL" & vbNewLine & _
                "        ELSE PCodes.Max_Criteria" & vbNewLine & _
                "        END,99999) THEN 1" & vbNewLine & _
                "    ELSE 0" & vbNewLine & _
                "END AS Is_Exceedance" & vbNewLine & vbNewLine & _
                "FROM {0} dta " & vbNewLine & _
                "    LEFT OUTER JOIN Stations ON dta.Station_ID = Stations.Station_ID" & vbNewLine & _
                "    LEFT OUTER JOIN PCodes ON dta.PCode = PCodes.PCode" & vbNewLine & _
                "    LEFT OUTER JOIN RCodes ON dta.RCode = RCodes.RCode" & vbNewLine & _
                "    LEFT OUTER JOIN CCodes ON dta.CCode = CCodes.CCode" & vbNewLine & _
                "    LEFT OUTER JOIN QCodes ON dta.QCode = QCodes.QCode" & vbNewLine & _
                "    LEFT OUTER JOIN Validation LCodes ON dta.LCode = LCodes.Valid_Value AND LCodes.Field_Name = 'LCODE'" & vbNewLine & _
                "    LEFT OUTER JOIN Validation SCodes ON dta.SCode = SCodes.Valid_Value AND SCodes.Field_Name = 'SCODE'" & vbNewLine & _
                "    LEFT OUTER JOIN Criteria ON dta.PCode=Criteria.PCode AND (Criteria.RegGroup='{1}' OR Criteria.RegGroup IS NULL)", _
                Project.DB.AddBrackets(ActiveBrowser.FullTableName), _
                Replace(Project.CriteriaRegGroup, "'", "''"))

            ' The SELECT is wrapped into a CREATE VIEW under the bracketed, prefixed name, and
            ' this single statement is the only thing executed.
            sql = String.Format("CREATE VIEW {0} AS {1}", Project.DB.AddBrackets(newViewName), sql)
            Project.DB.ExecuteNonQuery(sql)

        Catch ex As Exception
            ' Because OutputView is a Sub, this message is the only sign of failure.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the SELECT text for the requested option, or an empty string for an unrecognized
    ''' option or after an error. WhereClause must refer to the data through the alias Dta, because
    ''' every branch places it after a FROM that uses that alias. The all-browsers branch rewrites
    ''' Dta. to each table's own alias.
    ''' </summary>
    Friend Function SelectBuildQuery(ByVal SelectOption As clsWRDB.enumSelectOption, ByVal WhereClause As String) As String
        Try
            ' This is the previously stored selection query (SelectData stores it as ActiveQuerySelect). Append and
            ' drilldown embed it as a subquery, so they need a stored query to exist.
            Dim OldView As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "")
            ' Bracketed once here and used both for the BLOB check and for the branches that read
            ' the active table.
            Dim ActualTableName As String = Project.DB.AddBrackets(ActiveBrowser.FullTableName)

            Dim sql As String = ""

            ' Every branch projects the same fixed column list, so results from different tables
            ' can be combined with UNION. Each column carries the Dta. prefix because later
            ' branches rewrite that prefix by text replacement. Selected_By is the current user
            ' name as a quoted literal with single quotes doubled, cast through the provider's
            ' SQLCastAs. Tables that IsBLOBTable reports as BLOB tables also get Object_Type and
            ' Object_Value.
            Dim ReservedFields As String = String.Format("Dta.RecID AS RecID, " & vbNewLine & _
                                                           "Dta.Station_ID AS Station_ID, " & vbNewLine & _
                                                           "Dta.Date_Time AS Date_Time, " & vbNewLine & _
                                                           "Dta.PCode AS PCode, " & vbNewLine & _
                                                           "Dta.LEW_Pct AS LEW_Pct, " & vbNewLine & _
                                                           "Dta.Depth_M AS Depth_M, " & vbNewLine & _
                                                           "Dta.Agency AS Agency, " & vbNewLine & _
                                                           "Dta.CCode AS CCode, " & vbNewLine & _
                                                           "Dta.LCode AS LCode, " & vbNewLine & _
                                                           "Dta.SCode AS SCode, " & vbNewLine & _
                                                           "Dta.QCode AS QCode, " & vbNewLine & _
                                                           "Dta.RCode AS RCode, " & vbNewLine & _
                                                           "Dta.Result AS Result, " & vbNewLine & _
                                                           "Dta.Validated AS Validated, " & vbNewLine & _
                                                           "Dta.Create_Update AS Create_Update, " & vbNewLine & _
                                                           "Dta.Owner AS Owner, " & vbNewLine & _
                                                           "Dta.Track_ID AS Track_ID, " & vbNewLine & _
                                                           "{0} AS Selected_By", _
                                           Project.DB.SQLCastAs("'" & Replace(clsApplicationSettings.UserName, "'", "''") & "'", DBProviders.clsDB.enumCastType.String_, 3)) & _
                                           IIf(Project.IsBLOBTable(ActualTableName), ", " & vbNewLine & _
                                               "Dta.Object_Type AS Object_Type, " & vbNewLine & _
                                               "Dta.Object_Value as Object_Value", "")

            ' These are provider-specific SQL comments placed immediately before and after each
            ' UNION keyword in the generated text.
            Dim QS1 As String = Project.DB.SQLComment(">")
            Dim QS2 As String = Project.DB.SQLComment("<")

            Select Case SelectOption
                Case clsWRDB.enumSelectOption.SelectActiveCreate
                    ' Selects from the active table alone, filtered by WhereClause.
                    sql = sql & StringFormat(String.Format("SELECT {0} FROM {1} Dta\n  {2}", ReservedFields, ActualTableName, WhereClause))

                Case clsWRDB.enumSelectOption.SelectAllCreate
                    sql = ""
                    ' This counter gives each included table its own alias (Dta1, Dta2 and so on)
                    ' in the order the forms appear in WRDBForms.
                    Dim Table As Integer = 0
                    For Each BrowserForm As Form In WRDBForms
                        If TypeOf BrowserForm Is frmBrowser Then
                            Dim Browser As frmBrowser = BrowserForm
                            ' Only browsers on Temporary, Master or Working tables are included;
                            ' other forms and table types are skipped without advancing the
                            ' counter.
                            If ItemIn(Browser.TableType, clsProject.enumTableTypes.Temporary, clsProject.enumTableTypes.Master, _
                                    clsProject.enumTableTypes.Working) Then

                                Table = Table + 1
                                Dim SourceTable As String = "Dta" & Table
                                ' A fresh copy of the column list is taken per table, so one
                                ' table's RecID offset is not carried into the next.
                                Dim CurrentFields As String = ReservedFields
                                If sql <> "" Then
                                    ' With GuaranteeUnique, RecIDs are shifted past the largest
                                    ' RecID in the union built so far, with 0 passed to TestNull
                                    ' as the fallback. For example, if the first table's RecIDs
                                    ' end at 500, a row with RecID 7 in the second table appears
                                    ' as 507. This query runs once for each additional table.
                                    If Project.QueryOption = clsProject.enumQueryOption.GuaranteeUnique Then
                                        Dim MaxValue As Integer = TestNull(Project.DB.ExecuteScalar(String.Format("SELECT MAX(Dta.RecID) FROM ({0}) Dta", sql)), 0)
                                        CurrentFields = CurrentFields.Replace("Dta.RecID", "Dta.RecID + " & MaxValue)
                                    End If
                                    ' UNION, unlike UNION ALL, also drops rows that are identical
                                    ' in every column. Under GuaranteeUnique the RecID offset
                                    ' keeps rows from different tables distinct.
                                    sql = sql & StringFormat(String.Format("\n{0}   UNION   {1}\n", QS1, QS2))
                                End If

                                ' Replace turns every occurrence of Dta in the column list into
                                ' this table's alias, and does the same for Dta. in the filter, so
                                ' one WhereClause applies to each table. Any other column or
                                ' filter text containing Dta is rewritten as well.
                                sql = sql & StringFormat(String.Format("SELECT {0} FROM {1} {2} \n  {3}", CurrentFields.Replace("Dta", SourceTable), _
                                    Project.DB.AddBrackets(Browser.FullTableName), SourceTable, WhereClause.Replace("Dta.", SourceTable & ".")))
                            End If
                        End If
                    Next
                    ' The union is wrapped in an outer SELECT so the result again exposes the
                    ' single alias Dta, like the other branches.
                    sql = String.Format("SELECT Dta.* FROM ({0}) Dta", sql)

                Case clsWRDB.enumSelectOption.SelectActiveAppend
                    ' The new rows' RecIDs are offset by the largest RecID in the stored query.
                    ' For example, a stored maximum of 1200 turns RecID 3 into 1203.
                    If Project.QueryOption = clsProject.enumQueryOption.GuaranteeUnique Then
                        Dim MaxValue As Integer = TestNull(Project.DB.ExecuteScalar(String.Format("SELECT MAX(Dta.RecID) FROM ({0}) Dta", OldView)), 0)
                        ReservedFields = ReservedFields.Replace("Dta.RecID", "Dta.RecID + " & MaxValue)
                    End If

                    ' The active table's filtered rows are unioned with the stored query, and the
                    ' pair is wrapped so the caller sees one source aliased Dta.
                    sql = StringFormat(String.Format("SELECT Dta.* FROM (SELECT {0} FROM {1} Dta\n  {2}\n{3}   UNION   {4}\n{5}) Dta", _
                                        ReservedFields, ActualTableName, WhereClause, QS1, QS2, OldView))

                Case clsWRDB.enumSelectOption.SelectDrilldown
                    ' Drilldown narrows the stored result: the stored query becomes the derived
                    ' table Dta and WhereClause filters it. The filter can therefore use only
                    ' columns that the stored query outputs.
                    sql = StringFormat(String.Format("SELECT {0}\n\nFROM\n\n({1}) Dta \n  {2}", ReservedFields, OldView, WhereClause))

                Case Else
                    ' Unrecognized options produce an empty string.
                    sql = ""
            End Select

            SelectBuildQuery = sql

        Catch ex As Exception
            ' An error is reported and the function returns an empty string, the same value that
            ' an unknown option gives.
            ErrorMsg("", ex)
            SelectBuildQuery = ""
        Finally
            ' ProgressComplete runs on both the success path and the error path.
            ProgressComplete()
        End Try
    End Function


    ''' <summary>
    ''' Redoes a previous data selection effort.
    ''' </summary>
    ''' <returns>True if successful, False otherwise.</returns>
    Friend Function ReselectData() As Boolean
        ' The stored selection query is read back. An empty setting means there is nothing to
        ' rerun, so the function returns False without calling SelectData.
        Dim SelectString As String = FormatSQL(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, ""), True)

        If SelectString = "" Then
            ReselectData = False
            Exit Function
        End If

        ' These column names carry no table prefix, so they resolve against whatever source the
        ' stored query places around <Data_Fields>. Unlike SelectBuildQuery, this list never adds
        ' Object_Type or Object_Value.
        Dim ReservedFields As String = String.Format("RecID AS RecID, " & vbNewLine & _
                                                      "Station_ID AS Station_ID, " & vbNewLine & _
                                                      "Date_Time AS Date_Time, " & vbNewLine & _
                                                      "PCode AS PCode, " & vbNewLine & _
                                                      "LEW_Pct AS LEW_Pct, " & vbNewLine & _
                                                      "Depth_M AS Depth_M, " & vbNewLine & _
                                                      "Agency AS Agency, " & vbNewLine & _
                                                      "CCode AS CCode, " & vbNewLine & _
                                                      "LCode AS LCode, " & vbNewLine & _
                                                      "SCode AS SCode, " & vbNewLine & _
                                                      "QCode AS QCode, " & vbNewLine & _
                                                      "RCode AS RCode, " & vbNewLine & _
                                                      "Result AS Result, " & vbNewLine & _
                                                      "Validated AS Validated, " & vbNewLine & _
                                                      "Create_Update AS Create_Update, " & vbNewLine & _
                                                      "Owner AS Owner, " & vbNewLine & _
                                                      "Track_ID AS Track_ID," & vbNewLine & _
                                                      "{0} AS Selected_By ", _
                                              Project.DB.SQLCastAs("'" & Replace(clsApplicationSettings.UserName, "'", "''") & "'", DBProviders.clsDB.enumCastType.String_, 3))

        ' Every occurrence of the <Data_Fields> placeholder in the stored text is replaced with
        ' the column list.
        SelectString = SelectString.Replace("<Data_Fields>", ReservedFields)
        ' The rebuilt text runs as a fresh single-table selection, and SelectData's result becomes
        ' this function's result.
        Return SelectData(SelectString, clsWRDB.enumSelectOption.SelectActiveCreate, True)
    End Function

End Class
