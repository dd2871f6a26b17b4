''' <summary>
''' Dialog that edits the given ToolStrip live; list rows map by index to ToolStrip items, so the
''' two must keep the same order.
''' </summary>
Public Class frmToolbar

#Region "Declarations"
    Private _ToolStrip As ToolStrip

#End Region


#Region "Constructor"

    ''' <summary>
    ''' The ToolStrip must have a Parent and at least one item, since the settings key and the
    ''' caption state use them.
    ''' </summary>
    Public Sub New(ByVal ToolStrip As ToolStrip)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ToolStrip = ToolStrip

    End Sub

#End Region

    ''' <summary>
    ''' Gets the toolbar settings from the registry.
    ''' </summary>
    ''' <param name="_ToolStrip">The toolstrip for which to get the settings.</param>
    ''' <remarks></remarks>
    Public Shared Sub GetToolbarSettings(ByVal _ToolStrip As ToolStrip)

        Dim ShowText As Boolean

        ' For a parent named "frmMain" this gives section "frmMain_Toolstrip", so identical
        ' toolstrips on different forms keep separate settings.
        Dim SettingKey As String = _ToolStrip.Parent.Name & "_Toolstrip"

        'Read toolbar settings from registry
        ShowText = CBool(GetSetting("WRDBGIS", SettingKey, "ShowText", True))

        For Each item As ToolStripItem In _ToolStrip.Items
            ' Each item's Tag is its setting name; the current Visible is the default, so an
            ' unsaved item keeps its designed state. Items sharing a Tag share one setting.
            item.Visible = CBool(GetSetting("WRDBGIS", SettingKey, item.Tag, item.Visible))
            item.DisplayStyle = IIf(ShowText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            If TypeOf item Is ToolStripButton Then
                ' Places the caption under the icon whenever text is shown.
                DirectCast(item, ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
            End If
        Next

    End Sub

#Region "Private Methods"

    Private Sub SaveSettings()

        'The settings key will be used as reference to "section" of registry.
        '  We'll Use main form name as part of the toolstripname as there may be multiple forms with
        '  identiacally named coolbars

        Dim SettingKey As String = _ToolStrip.Parent.Name & "_Toolstrip"

        'Writes a registry setting for text visibility, a bit obvious but we'll want it
        '  if ToolStrip has at least one button.
        SaveSetting("WRDBGIS", SettingKey, "ShowText", _ToolStrip.Items(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText)

        'Writes a registry setting for each toolstrip item, keyed by its tag;
        '  stores the visible property in the registry
        For Each tsItem As ToolStripItem In _ToolStrip.Items
            ' The first item's DisplayStyle stands for the whole strip when "ShowText" is saved
            ' above.
            SaveSetting("WRDBGIS", SettingKey, tsItem.Tag, tsItem.Available)
        Next

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For i = 0 To lstToolbarButtons.Items.Count - 1
            Me._ToolStrip.Items(i).DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            If TypeOf Me._ToolStrip.Items(i) Is ToolStripButton Then
                DirectCast(Me._ToolStrip.Items(i), ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
            End If
            Me._ToolStrip.Items(i).Visible = lstToolbarButtons.GetItemChecked(i)
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' This is also the CancelButton, so Escape saves too; changes are already applied live.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.SaveSettings()
        Me.Close()

    End Sub

    Private Sub frmToolbar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        For Each tsItem As ToolStripItem In Me._ToolStrip.Items
            ' Tag doubles as the row caption, keeping rows in ToolStrip order.
            Me.lstToolbarButtons.Items.Add(tsItem.Tag, tsItem.Available)
        Next

        Me.chkTextVisible.Checked = (Me._ToolStrip.Items(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText)

    End Sub

    Private Sub lstToolbarButtons_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstToolbarButtons.ItemCheck

        Dim tsItem As ToolStripItem = Me._ToolStrip.Items(e.Index)

        ' ItemCheck fires before the check changes, so NewValue is the state to apply.
        tsItem.Visible = (e.NewValue = CheckState.Checked)

    End Sub

    Private Sub chkTextVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTextVisible.CheckedChanged

        For i = 0 To lstToolbarButtons.Items.Count - 1
            Dim t As ToolStripItem = Me._ToolStrip.Items(i)
            t.DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            If TypeOf t Is ToolStripButton Then
                DirectCast(t, ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
            End If
            t.Visible = lstToolbarButtons.GetItemChecked(i)
        Next

    End Sub

    Private Sub lnkAllVisible_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAllVisible.LinkClicked

        For i = 0 To lstToolbarButtons.Items.Count - 1
            lstToolbarButtons.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub lnkDefaults_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDefaults.LinkClicked

        For i = 0 To lstToolbarButtons.Items.Count - 1
            lstToolbarButtons.SetItemChecked(i, False)
        Next

    End Sub

#End Region

End Class
