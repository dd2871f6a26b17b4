''' <summary>
''' Dialog that adds, removes or renames a column in the attribute table of a DotSpatial feature
''' set, in the mode given to the constructor. On load it fills the field list from the table's
''' columns and hides or disables the controls the mode does not use. Picking a field copies its
''' type and text length into the type and size controls. Apply checks that the new name is unique
''' for Add and Rename, changes the table, saves the feature set, then refills the list and keeps
''' the selection in range.
''' </summary>
Public Class frmEditTable

    Dim _FormType As enumFormType
    Dim _GISShapeFile As DotSpatial.Data.FeatureSet

    Private Sub btnApply_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnApply.Click

        Dim _DataTable As DataTable
        Dim _Index As Integer

        _DataTable = _GISShapeFile.DataTable

        Select Case _FormType

            Case enumFormType.Add, enumFormType.Rename

                If _DataTable.Columns.Contains(txtNewName.Text) Then
                    WarningMsg("You must enter a unique field name.")
                    Exit Sub
                End If

        End Select


        Select Case _FormType

            Case enumFormType.Add

                Dim _DataType As System.Type

                ' Choose is 1-based, so SelectedIndex 0, 1 and 2 map to String, Integer and
                ' Double.
                _DataType = Choose(cboFieldType.SelectedIndex + 1, _
                              GetType(String), _
                              GetType(Integer), _
                              GetType(Double))

                _DataTable.Columns.Add(txtNewName.Text, _DataType)

            Case enumFormType.Remove

                _DataTable.Columns.Remove(cboFieldName.Text)

            Case enumFormType.Rename

                ' Renaming goes by list position, which matches the column position because
                ' FillColumns adds names in the table's column order.
                _DataTable.Columns(cboFieldName.SelectedIndex).ColumnName = txtNewName.Text

        End Select

        _DataTable = Nothing


        ' Saving runs after every mode, so each applied change is written out at once.
        _GISShapeFile.Save()


        ' The index is read before FillColumns clears the list. After a Remove the list is one
        ' item shorter, so Math.Min pulls the index back: removing the last of 5 fields saved
        ' index 4, the list now has 4 items, and the selection becomes index 3.
        _Index = cboFieldName.SelectedIndex

        FillColumns()

        cboFieldName.SelectedIndex = Math.Min(cboFieldName.Items.Count - 1, _Index)

    End Sub

    Private Sub btnClose_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnClose.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()


    End Sub

    Private Sub frmEditTable_Load( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles MyBase.Load

        FillColumns()

        Select Case _FormType
            Case enumFormType.Add

                Me.Text = "Add Field"

                lblFieldName.Visible = False

                cboFieldName.Visible = False

                ' Add starts on the text type with a fixed size of 254 that cannot be edited.
                cboFieldType.SelectedIndex = 0

                txtFieldSize.Value = 254

                txtFieldSize.Enabled = False


            Case enumFormType.Remove

                Me.Text = "Remove Field"

                lblNewName.Visible = False

                txtNewName.Visible = False

                lblFieldType.Enabled = False

                cboFieldType.Enabled = False

                lblFieldSize.Enabled = False

                txtFieldSize.Enabled = False

                ' Selecting the first field raises SelectedIndexChanged, which fills the type, the
                ' size and the placeholder name.
                cboFieldName.SelectedIndex = 0

            Case enumFormType.Rename

                Me.Text = "Rename Field"

                lblFieldType.Enabled = False

                cboFieldType.Enabled = False

                lblFieldSize.Enabled = False

                txtFieldSize.Enabled = False

                cboFieldName.SelectedIndex = 0

        End Select

    End Sub

    Private Sub FillColumns()

        cboFieldName.Items.Clear()

        For Each _DataColumn As DataColumn In _GISShapeFile.DataTable.Columns

            cboFieldName.Items.Add(_DataColumn.ColumnName)

        Next

    End Sub

    ''' <summary>
    ''' The form keeps a reference to the caller's feature set, so edits and saves act on that same
    ''' object.
    ''' </summary>
    Public Sub New( _
            ByRef GISShapeFile As DotSpatial.Data.FeatureSet, _
            ByVal FormType As enumFormType _
            )

        InitializeComponent()

        _FormType = FormType

        _GISShapeFile = GISShapeFile

    End Sub

    Public Enum enumFormType

        Add

        Remove

        Rename

    End Enum


    Private Sub txtNewName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewName.Validating
        ' Runs when the box is validated, so the name is trimmed, has spaces turned into
        ' underscores and is upper-cased before Apply checks it.
        txtNewName.Text = txtNewName.Text.Trim.Replace(" ", "_").ToUpper
    End Sub

    Private Sub cboFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldName.SelectedIndexChanged
        Dim _DataType As System.Type

        ' String columns that are DotSpatial Fields show their own Length, and other String
        ' columns show 100. Int16 is shown as Integer, and any other type clears the type
        ' selection.
        _DataType = _GISShapeFile.DataTable.Columns(cboFieldName.Text).DataType
        If _DataType Is GetType(String) Then
            cboFieldType.SelectedIndex = 0
            If TypeOf _GISShapeFile.DataTable.Columns(cboFieldName.Text) Is DotSpatial.Data.Field Then
                txtFieldSize.Value = CType(_GISShapeFile.DataTable.Columns(cboFieldName.Text), DotSpatial.Data.Field).Length
            Else
                txtFieldSize.Value = 100
            End If
        ElseIf _DataType Is GetType(Integer) OrElse _DataType Is GetType(System.Int16) Then
            cboFieldType.SelectedIndex = 1
        ElseIf _DataType Is GetType(Double) Then
            cboFieldType.SelectedIndex = 2
        Else
            cboFieldType.SelectedIndex = -1
        End If
        txtNewName.Text = "NEWFIELD"
    End Sub

    Private Sub cboFieldType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldType.SelectedIndexChanged
        ' The size controls are shown only for the text type at index 0.
        lblFieldSize.Visible = cboFieldType.SelectedIndex = 0
        txtFieldSize.Visible = cboFieldType.SelectedIndex = 0
    End Sub
End Class
