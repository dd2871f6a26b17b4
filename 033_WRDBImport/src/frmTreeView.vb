''' <summary>
''' A popup list of choices shown as a tree. The choices are a ";"-separated list in which ">" opens
''' the children of the item before it and "&lt;" closes them; only items without children can be
''' chosen (double-click, Enter or OK).
''' </summary>
Friend Class frmTreeView

    Friend Property SelectedItem As String = ""

    Friend Sub New(ByVal ItemList As String)
        InitializeComponent()
        Dim Nodes As TreeNodeCollection = tvItems.Nodes
        Dim Parents As New Stack(Of TreeNodeCollection)
        Dim LastNode As TreeNode = Nothing
        For Each Item As String In ItemList.Split(";"c)
            Select Case Item
                Case ">"
                    If LastNode Is Nothing Then Continue For
                    Parents.Push(Nodes)
                    Nodes = LastNode.Nodes
                Case "<"
                    If Parents.Count > 0 Then Nodes = Parents.Pop
                Case ""
                Case Else
                    LastNode = Nodes.Add(Item)
            End Select
        Next
    End Sub

    Private Sub ChooseNode(ByVal Node As TreeNode)
        If Node Is Nothing OrElse Node.Nodes.Count > 0 Then Return
        SelectedItem = Node.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub tvItems_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvItems.NodeMouseDoubleClick
        ChooseNode(e.Node)
    End Sub

    Private Sub tvItems_KeyDown(sender As Object, e As KeyEventArgs) Handles tvItems.KeyDown
        If e.KeyCode = Keys.Enter Then ChooseNode(tvItems.SelectedNode)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ChooseNode(tvItems.SelectedNode)
    End Sub

End Class
