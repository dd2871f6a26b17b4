' Shows time series from a chosen data source in a grid that is filled on demand. Picking an entry
' in cboDta sets dta from lstDta and refreshes the form. The grid then asks for each visible cell
' and reads either the time or the value for the selected variable and segment, starting at the
' chosen start date. Entries whose text begins with "(" switch to a difference view that subtracts
' the first source from the second, so lstDta must then hold at least two sources.
Imports HTMLBuilder.Elements
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuExtractAggregated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgBMD As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCloseAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuExtractMerged As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tvInfo As System.Windows.Forms.TreeView
    Friend WithEvents chtBMD As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents mnuFileOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuHelpVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSegments As System.Windows.Forms.Button
    Friend WithEvents mnuFileRunBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbRunBatch As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSegments As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnVariables As System.Windows.Forms.Button
    Friend WithEvents txtVariables As System.Windows.Forms.TextBox
    Friend WithEvents mnuExtractDifferences As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' True when the selected combo entry is a difference view; the grid reads it to choose between
    ''' a single value and lstDta(1) minus lstDta(0).
    ''' </summary>
    Dim IsCalculated As Boolean
    Dim IsCancelled As Boolean
    Dim lstDta As List(Of clsDataSource)
    ''' <summary>
    ''' Each source turns these names into its own indices, so the two sources in a difference may
    ''' order segments and variables differently.
    ''' </summary>
    Private Property SelectedSeg As String
    Private Property SelectedVar As String


    Private Sub cboDta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDta.SelectedIndexChanged
        IsCalculated = cboDta.Text.StartsWith("(")

        If cboDta.SelectedIndex = -1 Then
            dta = Nothing
        Else
            If IsCalculated Then
                ' A difference view always uses the first source as dta, so its times and step
                ' count set the grid rows.
                dta = lstDta(0)
            Else
                dta = lstDta(cboDta.SelectedIndex)
            End If
        End If

        IsCancelled = True
        Me.RefreshForm()
    End Sub

    Private Sub dgBMD_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgBMD.CellValueNeeded
        Dim TimeIndex As Integer
        Dim x As Single

        Try
            If dgBMD.Enabled = False Then Exit Sub
            If dta Is Nothing Then Exit Sub

            ' Row 0 maps to the time step of the start date: with a start index of 10, row 5 reads
            ' step 15, and with 12 steps, rows 2 and up stay blank.
            TimeIndex = CInt(dta.TimeIndex(dtStarting.Value))

            If e.RowIndex + TimeIndex > dta.NumTimes - 1 Then Exit Sub

            If e.ColumnIndex = 0 Then
                e.Value = dta.Time(e.RowIndex + TimeIndex)
            Else
                x = Single.MinValue
                If IsCalculated Then
                    ' If the second source has fewer steps, x stays Single.MinValue and is
                    ' formatted through the N3 branch.
                    If e.RowIndex + TimeIndex > lstDta(1).NumTimes - 1 Then x = Single.MinValue : GoTo J0
                    With lstDta(1)
                        x = .Conc(.VarIndex(SelectedVar), .SegmentIndex(SelectedSeg), e.RowIndex + TimeIndex) - dta.Conc(dta.VarIndex(SelectedVar), dta.SegmentIndex(SelectedSeg), e.RowIndex + TimeIndex)
                    End With
                Else
                    With dta
                        x = .Conc(.VarIndex(SelectedVar), .SegmentIndex(SelectedSeg), e.RowIndex + TimeIndex)
                    End With
                End If
J0:
                ' Values smaller than 0.0005 would round to 0.000, so they use scientific format:
                ' 0.0003 shows as 3.000E-004, while 1.23456 shows as 1.235.
                If Math.Abs(x) < 0.0005 Then
                    e.Value = x.ToString("E3")
                Else
                    e.Value = x.ToString("N3")
                End If
            End If


        Catch ex As Exception
            Call modCommon.ErrorMsg("", ex)
            ' With the grid disabled, later requests exit at the first check, so one failure gives
            ' one message rather than one per cell.
            dgBMD.Enabled = False
        End Try
    End Sub

End Class
