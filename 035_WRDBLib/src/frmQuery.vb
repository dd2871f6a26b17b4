Imports System.Text
Imports WRDB.Project

''' <summary>
''' Selects records (or, as the browser filter, filters them) by a condition on each field, typed or built
''' with the query assistant ("..." buttons), e.g. "= 'ABC'" or "BETWEEN 1 AND 5"; the conditions are
''' joined with AND.
''' </summary>
Public Class frmQuery

    ''' <summary>The table the records come from (as the database names it).</summary>
    Friend Property FullTableName As String = ""
    ''' <summary>True when the form filters the active browser instead of running a selection.</summary>
    Friend Property IsBrowserFilter As Boolean = False

    Private Function Fields() As TextBox()
        Return New TextBox() {txtStationID, txtDateTime, txtPCode, txtCCode, txtResult, txtLEWPct, txtDepthM, txtRCode, txtQCode, txtLCode, txtSCode, txtValidated, txtTrackID, txtOwner, txtCreateUpdate}
    End Function

    Private Function Buttons() As Button()
        Return New Button() {btnStationID, btnDateTime, btnPCode, btnCCode, btnResult, btnLEWPct, btnDepthM, btnRCode, btnQCode, btnLCode, btnSCode, btnValidated, btnTrackID, btnOwner, btnCreateUpdate}
    End Function

    Private Sub frmQuery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The order is that of clsWRDB.enumSelectOption: the index is the selection option.
        cboOption.Items.AddRange(New String() {"Create new selection from the active table", "Create new selection from all Working tables", "Append to the previous selection", "Drill down into the previous selection"})
        cboOption.SelectedIndex = 0
        If Not IsBrowserFilter Then
            For Each txt As TextBox In Fields()
                GetControlValue("WRDB6", txt, "")
            Next
        End If
    End Sub

    ''' <summary>The selection (or, as browser filter, "SELECT * FROM table WHERE ...") for the conditions entered.</summary>
    Friend Function BuildSQL() As String
        Dim Where As New StringBuilder
        Dim txts() As TextBox = Fields(), btns() As Button = Buttons()
        For i As Integer = 0 To txts.Length - 1
            Dim Condition As String = txts(i).Text.Trim
            If Condition = "" Then Continue For
            If Where.Length > 0 Then Where.Append(" AND ")
            Where.AppendFormat("Dta.{0} {1}", btns(i).Tag, Condition)
        Next
        Dim S As String = If(Where.Length = 0, "", " WHERE " & Where.ToString)
        If IsBrowserFilter Then Return String.Format("SELECT * FROM {0} Dta{1}", FullTableName, S)
        Return MainForm.SelectBuildQuery(cboOption.SelectedIndex, S)
    End Function

    ''' <summary>The query assistant builds the condition of one field.</summary>
    Private Sub btnField_Click(sender As Object, e As EventArgs) Handles btnStationID.Click, btnDateTime.Click, btnPCode.Click, btnCCode.Click, btnResult.Click, btnLEWPct.Click, btnDepthM.Click, btnRCode.Click, btnQCode.Click, btnLCode.Click, btnSCode.Click, btnValidated.Click, btnTrackID.Click, btnOwner.Click, btnCreateUpdate.Click
        Dim ndx As Integer = Array.IndexOf(Buttons(), sender)
        Dim Assist() As frmQueryAssist.enumAssist = {frmQueryAssist.enumAssist.StationID, frmQueryAssist.enumAssist.DateTimeValue, frmQueryAssist.enumAssist.PCode, frmQueryAssist.enumAssist.CCode,
            frmQueryAssist.enumAssist.RealValue, frmQueryAssist.enumAssist.RealValue, frmQueryAssist.enumAssist.RealValue, frmQueryAssist.enumAssist.RCode, frmQueryAssist.enumAssist.QCode,
            frmQueryAssist.enumAssist.StringValue, frmQueryAssist.enumAssist.StringValue, frmQueryAssist.enumAssist.Validate, frmQueryAssist.enumAssist.StringValue, frmQueryAssist.enumAssist.StringValue,
            frmQueryAssist.enumAssist.DateTimeValue}
        Using frm As New frmQueryAssist(FullTableName, CStr(CType(sender, Button).Tag), Assist(ndx))
            If frm.ShowDialog(Me) = DialogResult.OK Then Fields()(ndx).Text = frm.QueryString
        End Using
    End Sub

    Private Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        Try
            If IsBrowserFilter Then
                DialogResult = DialogResult.OK
                Return
            End If
            For Each txt As TextBox In Fields()
                SaveControlValue("WRDB6", txt)
            Next
            If MainForm.SelectData(BuildSQL(), cboOption.SelectedIndex, False) Then Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Saves the query as a saved query (.sql) of the project.</summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If cboOption.SelectedIndex <> 0 Then
            WarningMsg("You can only save queries designed to create a new result set from a single browser.", "", Nothing, False, "WRDB Warning")
            Return
        End If
        Using dlg As New SaveFileDialog With {.AddExtension = True, .DefaultExt = "sql", .Filter = "Saved SQL Query File (*.sql)|*.sql", .InitialDirectory = TestNull(Project.SQLDir, MyDataPath())}
            If dlg.ShowDialog(Me) = DialogResult.OK Then IO.File.WriteAllText(dlg.FileName, BuildSQL())
        End Using
    End Sub

End Class
