' A dialog lets the user tick nodes in a tree and build an editable mapping record (station,
' parameter code, depth and three code fields) for each ticked leaf, stored in dictMapping under
' the node's text. The caller must set dictMapping before the form is shown, since every handler
' reads it; Project is optional and is used only to fill the drop-down lists on load. Checking,
' selecting and the All/None menu all go through SelectNode, which creates or removes the record
' and copies it into the editors. Validating an editor then overwrites the record, and OK or
' Cancel only set DialogResult, so edits stay in dictMapping either way.
Imports WRDB.Project

Public Class frmBuildMapping
    Private _dictMapping As Dictionary(Of String, clsMapping)
    Property dictMapping() As Dictionary(Of String, clsMapping)
        Get
            Return _dictMapping
        End Get
        Set(ByVal value As Dictionary(Of String, clsMapping))
            _dictMapping = value
        End Set
    End Property

    Private _Project As clsProject = Nothing
    Property Project() As clsProject
        Get
            Return _Project
        End Get
        Set(ByVal value As clsProject)
            _Project = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' This static flag is shared by all calls and stops the AfterCheck events raised by
        ' setting Checked in code from re-entering this handler; it is cleared again after each
        ' programmatic change.
        Static inFunction As Boolean = False
        If inFunction Then Exit Sub
        Dim parent As TreeNode = e.Node.Parent
        ' A root node passes its state to every child and refreshes each child's record, so
        ' unchecking a parent drops all of its children's mappings.
        If parent Is Nothing Then
            For Each node As TreeNode In e.Node.Nodes
                inFunction = True
                node.Checked = e.Node.Checked
                SelectNode(node)
                inFunction = False
            Next
        Else
            ' For a child, the parent is checked while at least one sibling is checked: unchecking
            ' the last of three checked children leaves i = 0 and unchecks the parent.
            Dim i As Integer = 0
            For Each node As TreeNode In parent.Nodes
                If node.Checked Then i += 1
            Next
            inFunction = True
            parent.Checked = i > 0
            inFunction = False

            TreeView1.SelectedNode = e.Node
            SelectNode(e.Node)
        End If
        ' A node with no children is treated as a leaf, so it gets its record created or removed.
        If e.Node.Nodes.Count = 0 Then SelectNode(e.Node)
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        SelectNode(e.Node)
    End Sub

    Private Sub SelectNode(node As TreeNode)
        Dim s As String = node.Text
        ' Only a checked leaf holds a mapping; any other node disables the editors and drops its
        ' entry.
        If node.Checked AndAlso node.Nodes.Count = 0 Then
            cboStationID.Enabled = True
            cboPCode.Enabled = True
            txtDepth.Enabled = True
            cboLCode.Enabled = True
            cboCCode.Enabled = True
            cboQCode.Enabled = True
            Dim stationID As String = ""
            Dim pCode As String = ""
            Dim depth As Double = Double.NaN
            Dim lCode As String = ""
            Dim cCode As String = ""
            Dim qCode As String = ""
            ' Values already stored are kept, upper-cased, so selecting the node again keeps
            ' earlier edits; depth stays NaN when nothing is stored.
            If dictMapping.ContainsKey(s) Then
                stationID = dictMapping(s).StationID.ToUpper
                pCode = dictMapping(s).PCode.ToUpper
                depth = dictMapping(s).Depth
                lCode = dictMapping(s).LCode.ToUpper
                cCode = dictMapping(s).CCode.ToUpper
                qCode = dictMapping(s).QCode.ToUpper
            End If

            'Guess at the Station_ID and PCode
            If s.Contains("@") Then
                ' For "Temp.avg@Site 1", pCode is "TEMP" (the text before "@", then before the
                ' first ".", cut to 10 characters) and stationID is "SITE_1" (the text after "@",
                ' cut to 25 characters, with spaces turned into underscores).
                If pCode = "" Then pCode = Microsoft.VisualBasic.Left(s.Split("@")(0).Split(".")(0), 10).Trim.ToUpper.Replace(" ", "_")
                If stationID = "" Then stationID = Microsoft.VisualBasic.Left(s.Split("@")(1), 25).Trim.ToUpper.Replace(" ", "_")
            ElseIf s.Contains(".") Then
                ' For "Site1.Flow" the first part becomes the station and the second the
                ' parameter; a name with none of the three separators gets no guess.
                If pCode = "" Then pCode = Microsoft.VisualBasic.Left(s.Split(".")(1), 10).Trim.ToUpper.Replace(" ", "_")
                If stationID = "" Then stationID = Microsoft.VisualBasic.Left(s.Split(".")(0), 25).Trim.ToUpper.Replace(" ", "_")
            ElseIf s.Contains("/") Then
                If pCode = "" Then pCode = Microsoft.VisualBasic.Left(s.Split("/")(1), 10).Trim.ToUpper.Replace(" ", "_")
                If stationID = "" Then stationID = Microsoft.VisualBasic.Left(s.Split("/")(0), 25).Trim.ToUpper.Replace(" ", "_")
            End If

            ' Removing and re-adding replaces the entry, so the guessed values are stored even if
            ' the user never edits them.
            If dictMapping.ContainsKey(s) Then dictMapping.Remove(s)
            dictMapping.Add(s, New clsMapping With {.StationID = stationID, .PCode = pCode, .Depth = depth, .LCode = lCode, .CCode = cCode, .QCode = qCode})

            cboStationID.Text = stationID
            cboPCode.Text = pCode
            txtDepth.Text = TestNull(depth, "")
            cboLCode.Text = lCode
            cboCCode.Text = cCode
            cboQCode.Text = qCode
        Else
            cboStationID.Enabled = False
            cboPCode.Enabled = False
            txtDepth.Enabled = False
            cboLCode.Enabled = False
            cboCCode.Enabled = False
            cboQCode.Enabled = False
            If dictMapping.ContainsKey(s) Then dictMapping.Remove(s)
            cboStationID.Text = ""
            cboPCode.Text = ""
            txtDepth.Text = ""
            cboLCode.Text = ""
            cboCCode.Text = ""
            cboQCode.Text = ""
        End If
    End Sub

    Private Sub txt_Validated(sender As Object, e As EventArgs) Handles cboStationID.Validated, cboPCode.Validated, txtDepth.Validated, cboLCode.Validated, cboCCode.Validated, cboQCode.Validated
        ' Only an existing entry for the checked, selected node is replaced; the values are stored
        ' as typed and are not upper-cased.
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Checked Then
            Dim s As String = TreeView1.SelectedNode.Text
            If dictMapping.ContainsKey(s) Then dictMapping(s) = New clsMapping With {.StationID = cboStationID.Text, .PCode = cboPCode.Text, .Depth = TestNull(txtDepth.Text.Trim, Double.NaN), .LCode = cboLCode.Text, .CCode = cboCCode.Text, .QCode = cboQCode.Text}
        End If
    End Sub


    Private Sub mnu_Click(sender As Object, e As EventArgs) Handles mnuAll.Click, mnuNone.Click
        ' Only root nodes are set here; their AfterCheck passes the state down to their children.
        For Each node As TreeNode In TreeView1.Nodes
            node.Checked = sender Is mnuAll
            SelectNode(node)
        Next
    End Sub

    Private Sub frmBuildMapping_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The blank entry lets the three code fields be left empty.
        cboLCode.Items.Add("")
        cboCCode.Items.Add("")
        cboQCode.Items.Add("")
        If Not Project Is Nothing Then
            cboStationID.Items.AddRange(Project.DB.GetRecordList("Stations", "Station_ID", "").ToArray)
            cboPCode.Items.AddRange(Project.DB.GetRecordList("PCodes", "PCode", "").ToArray)
            ' LCode choices come from the Validation rows whose Field_Name is LCODE.
            cboLCode.Items.AddRange(Project.DB.GetRecordList("Validation", "Valid_Value", "WHERE Field_Name='LCODE'").ToArray)
            cboCCode.Items.AddRange(Project.DB.GetRecordList("CCodes", "CCode", "").ToArray)
            cboQCode.Items.AddRange(Project.DB.GetRecordList("QCodes", "QCode", "").ToArray)
        End If
    End Sub

End Class
