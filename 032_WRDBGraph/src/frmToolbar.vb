' A dialog for customizing a toolbar. It changes the ToolStrip passed to its constructor as the
' user edits, so the constructor must run before Load. Checked-list row i stands for toolbar item
' i. The shared GetToolbarSettings restores visibility and text display from stored settings, and
' Close saves them. Settings go in the section "<parent name>_Toolstrip", with one key per item's
' Tag plus a ShowText key.
Imports System.Windows.Forms

Public Class frmToolbar
  Private _ToolStrip As ToolStrip

  Sub New(ToolStrip As ToolStrip)
    InitializeComponent()
    _ToolStrip = ToolStrip
  End Sub

  ''' <summary>
  ''' Shared so the toolbar can be restored at startup without showing the dialog. Missing keys fall
  ''' back to ShowText = True and to each item's current Available value.
  ''' </summary>
  Public Shared Sub GetToolbarSettings(_ToolStrip As ToolStrip)
    With _ToolStrip
      .SuspendLayout()
      ' The ToolStrip must already have a Parent. For example, a parent named "Graph" gives the
      ' section "Graph_Toolstrip".
      Dim Section As String = .Parent.Name & "_Toolstrip"
      Dim ShowText As Boolean = GetSetting(REGAPP, Section, "ShowText", True)
      For Each Item As ToolStripItem In .Items
        Item.Available = GetSetting(REGAPP, Section, Item.Tag, Item.Available)
        Item.DisplayStyle = IIf(ShowText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
        Dim b = TryCast(Item, ToolStripButton)
        If Not b Is Nothing Then
          b.TextImageRelation = Windows.Forms.TextImageRelation.ImageAboveText
        End If
      Next Item
      .ResumeLayout()
    End With
  End Sub

  Private Sub SaveSettings()
    Dim Section As String = _ToolStrip.Parent.Name & "_Toolstrip"
    ' ShowText is judged from the first item alone, so the ToolStrip needs at least one item.
    SaveSetting(REGAPP, Section, "ShowText", _ToolStrip.Items.Item(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText)
    For Each Item As ToolStripItem In _ToolStrip.Items
      SaveSetting(REGAPP, Section, Item.Tag, Item.Available)
    Next
  End Sub

  Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
    For i As Integer = 0 To lstToolbarButtons.Items.Count - 1
      Dim item = _ToolStrip.Items(i)
      item.DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
      Dim b = TryCast(item, ToolStripButton)
      If Not b Is Nothing Then
        b.TextImageRelation = Windows.Forms.TextImageRelation.ImageAboveText
      End If
      item.Available = lstToolbarButtons.GetItemChecked(i)
    Next
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
    ' Items were already changed live, so closing only has to save them.
    SaveSettings()
    Me.Close()
  End Sub

  Private Sub frmToolbar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    For Each Item As ToolStripItem In _ToolStrip.Items
      ' Row order must match item order, because the other handlers map rows to items by index.
      lstToolbarButtons.Items.Add(Item.Tag, Item.Available)
    Next Item
    chkTextVisible.Checked = _ToolStrip.Items.Item(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
  End Sub

  Private Sub lstToolbarButtons_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstToolbarButtons.ItemCheck
    ' ItemCheck fires before the check state changes, so e.NewValue is used rather than
    ' GetItemChecked.
    _ToolStrip.Items.Item(e.Index).Available = (e.NewValue = CheckState.Checked)
  End Sub

  Private Sub chkTextVisible_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTextVisible.CheckedChanged
    For i As Integer = 0 To lstToolbarButtons.Items.Count - 1
      Dim item = _ToolStrip.Items(i)
      item.DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
      Dim b = TryCast(item, ToolStripButton)
      If Not b Is Nothing Then
        b.TextImageRelation = Windows.Forms.TextImageRelation.ImageAboveText
      End If
      item.Available = lstToolbarButtons.GetItemChecked(i)
    Next
  End Sub

  Private Sub lnkAllVisible_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAllVisible.LinkClicked
    For i As Integer = 0 To lstToolbarButtons.Items.Count - 1
      ' Each SetItemChecked raises ItemCheck, so every item appears at once.
      lstToolbarButtons.SetItemChecked(i, True)
    Next
  End Sub

  Private Sub lnkDefaults_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDefaults.LinkClicked
    For i As Integer = 0 To lstToolbarButtons.Items.Count - 1
      ' Unchecking every row hides every toolbar item through ItemCheck.
      lstToolbarButtons.SetItemChecked(i, False)
    Next
  End Sub

End Class
