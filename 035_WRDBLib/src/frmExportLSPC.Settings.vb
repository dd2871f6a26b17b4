' Keeps the LSPC export form's options in the "WRDB_Settings" table of dsLSPC and writes them back
' to the database when the form closes. SaveSettingTbl adds or updates one named row in memory,
' and GetSettingTbl reads a row back with a fallback default. On close, every control value is
' staged through SaveSettingTbl, then daSettings.Update sends all the staged changes to the
' database in one call. The constructor stores the database path and titles the window, and the
' first Shown event displays an information message.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.Common
Imports WRDB.Controls

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

    ''' <summary>
    ''' The settings helpers use only the "WRDB_Settings" table in this DataSet, and they do nothing
    ''' or report an error when that table is absent.
    ''' </summary>
    Private dsLSPC As New DataSet

    Private WithEvents dgvStations As DGVEditor
    Private WithEvents dgvPCodes As DGVEditor
    Private WithEvents dgvDefaults As DGVEditor
    Private WithEvents dgvSummary As DGVEditor
    Private WithEvents dgvModelParm As DGVEditor
    Private WithEvents dgvStationDefaults As DGVEditor
    Private WithEvents dgvCrossTabRaw As DGVEditor
    Private WithEvents dgvCrossTabProc As DGVEditor
    Private WithEvents dgvTimeseries As DGVEditor

    Private lstParm As New List(Of String)
    ''' <summary>
    ''' Both flags start True, so each cross-tab grid counts as out of date until code clears its
    ''' flag.
    ''' </summary>
    Private CrossTabRawNeedsUpdate As Boolean = True
    Private CrossTabProcNeedsUpdate As Boolean = True
    Private CrossTabProcModified As Boolean = False

#End Region


#Region "Form Load"

    Public Sub New(ByVal MDBFile As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _MDBFile = MDBFile
        ' Path.GetFileName puts only the file name in the title, not the folder.
        Me.Text = "Export Selected Data to LSPC - " & Path.GetFileName(_MDBFile)

    End Sub

    Private Sub frmExportLSPC_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            SaveWindowPos("WRDB6", Me)
            ' With Option Strict Off, each Boolean is stored as the text "True" or "False".
            SaveSettingTbl("Stairstep", chkStairstep.Checked)
            SaveSettingTbl("AddMissing", chkAddMissing.Checked)

            SaveSettingTbl("Multiplier", txtMult.Text)
            SaveSettingTbl("FlowMult", txtFlowMult.Text)
            SaveSettingTbl("LoadMult", txtLoadMult.Text)
            SaveSettingTbl("AddMissing", chkAddMissing.Checked)
            SaveSettingTbl("MaxMissing", txtMaxMissing.Text)
            SaveSettingTbl("chkOutlier", chkOutlier.Checked)
            SaveSettingTbl("Outlier", txtOutlier.Text)
            SaveSettingTbl("FlowPCode", cboFlowPCode.Text)
            SaveSettingTbl("NOrganParm", cboNOrgan.Text)
            SaveSettingTbl("NH3Parm", cboNH3.Text)
            SaveSettingTbl("NOXParm", cboNOX.Text)
            SaveSettingTbl("NTotalParm", cboNTotal.Text)
            SaveSettingTbl("POrganParm", cboPOrgan.Text)
            SaveSettingTbl("POrthoParm", cboPOrtho.Text)
            SaveSettingTbl("PTotalParm", cboPTotal.Text)
            SaveSettingTbl("NOrganPct", txtNOrgan.Text)
            SaveSettingTbl("NH3Pct", txtNH3.Text)
            SaveSettingTbl("NOXPct", txtNOX.Text)
            SaveSettingTbl("POrganPct", txtPOrgan.Text)
            SaveSettingTbl("POrthoPct", txtPOrtho.Text)

            ' The SaveSettingTbl calls above change rows only in memory, so this Update must run
            ' after them for any of those values to reach the database.
            If dsLSPC.Tables.Contains("WRDB_Settings") Then
                daSettings.Update(dsLSPC.Tables("WRDB_Settings"))
            End If

        Catch ex As Exception
            Call ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates the row for Name; if the table was never loaded, nothing is saved.
    ''' </summary>
    Private Sub SaveSettingTbl(ByVal Name As String, ByVal Value As String)
        Try
            If Not dsLSPC.Tables.Contains("WRDB_Settings") Then
                Exit Sub
            End If

            With dsLSPC.Tables("WRDB_Settings")
                ' Rows.Find needs a primary key on the name column. The array given to Rows.Add
                ' fills columns in order, so the name must be the first column and the value the
                ' second.
                If .Rows.Count > 0 Then
                    Dim dr As DataRow = .Rows.Find(Name)
                    If dr Is Nothing Then
                        .Rows.Add({Name, Value})
                    Else
                        dr("SettingValue") = Value
                    End If
                Else
                    .Rows.Add({Name, Value})
                End If
            End With

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Private Function GetSettingTbl(ByVal Name As String, ByVal DefaultValue As String) As String
        Try
            ' If the table is missing, this line throws, so the caller gets Nothing after an error
            ' message, not DefaultValue.
            Dim dr As DataRow = dsLSPC.Tables("WRDB_Settings").Rows.Find(Name)
            If dr Is Nothing Then
                Return DefaultValue
            Else
                Return dr("SettingValue")
            End If

        Catch ex As Exception
            Call ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    Private Sub frmExportLSPC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A Static local in an instance method keeps its value for this form object, so the
        ' message appears at most once per form instance.
        Static Shown As Boolean = False

        If Not Shown Then
            frmInfoMsg.ShowInfoMsg("Export to LSPC", "Recent enhancements to the LSPC export tool include a more sophisticated set of rules deciding how speciation is handled when observed data are missing but monthly average data are available.")
        End If
        Shown = True
    End Sub

#End Region

End Class
