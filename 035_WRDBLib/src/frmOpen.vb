Imports WRDB.Project

''' <summary>
''' Picks one table (or several, when MultiSelect) of the given types from a project's tables; OK returns them in
''' SelectedTables. A new Working table can be made here when the open project is the one listed.
''' </summary>
Public Class frmOpen

    Private ReadOnly SelectedProject As clsProject
    Private ReadOnly TableTypes As clsProject.enumTableTypes()
    Private ReadOnly DefaultTable As String

    Friend ReadOnly Property SelectedTables As New List(Of String)

    Friend Sub New(ByVal SelectedProject As clsProject, ByVal MultiSelect As Boolean, ByVal DefaultTable As String, ByVal ParamArray TableTypes() As clsProject.enumTableTypes)
        InitializeComponent()
        Me.SelectedProject = SelectedProject
        Me.TableTypes = TableTypes
        ' A Nothing default becomes "", which FillList treats as no item to preselect.
        Me.DefaultTable = If(DefaultTable, "")
        lstTables.SelectionMode = If(MultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
        ' This is True only when Master is the single type asked for; for example {Master,
        ' Working} gives False, so the title becomes "Open Table" or "Select Table" and the New
        ' button can appear.
        Dim MasterOnly As Boolean = TableTypes.SequenceEqual({clsProject.enumTableTypes.Master})
        Text = If(MasterOnly, "Open Master Table", If(MultiSelect, "Open Table", "Select Table"))
        ' Project is the open project, and the two are compared by reference, so only a different
        ' project object adds its name to the title.
        If SelectedProject IsNot Project Then Text &= " from " & SelectedProject.Name
        btnNew.Visible = SelectedProject Is Project AndAlso Not MasterOnly
    End Sub

    Private Sub frmOpen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillList(DefaultTable)
    End Sub

    Private Sub FillList(ByVal SelectName As String)
        lstTables.Items.Clear()
        ' The list is rebuilt from scratch on every call, so a table made through New shows up in
        ' GetTableList's order.
        For Each TableName As String In SelectedProject.GetTableList(TableTypes)
            lstTables.Items.Add(TableName)
        Next
        ' A name that is not among the listed types leaves nothing selected, because Contains
        ' fails.
        If SelectName <> "" AndAlso lstTables.Items.Contains(SelectName) Then lstTables.SelectedItem = SelectName
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, lstTables.DoubleClick
        ' With nothing selected, including a double-click on empty space, the dialog stays open.
        If lstTables.SelectedItems.Count = 0 Then Return
        SelectedTables.Clear()
        For Each item As Object In lstTables.SelectedItems
            SelectedTables.Add(CStr(item))
        Next
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Dim TableName As String = MainForm.FileNewWorking(False)
        ' An empty name means no table was made, so the list is left alone; otherwise it is
        ' reloaded with the new table selected.
        If TableName <> "" Then FillList(TableName)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

End Class
