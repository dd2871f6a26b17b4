' Shows and explains the import options in a dialog. The constructor fills the RCode
' conversion-group list from the project's ConvGrp support table and the culture list from every
' named .NET culture, with a placeholder entry at index 0 in each list. When the form loads, it
' copies the settings of the supplied import object into the checkboxes, combos and text boxes.
' One handler serves all the info buttons and shows help text for the button that was clicked.
Option Strict On
Option Explicit On

Imports WRDB.Data

Friend Class frmOptions
    ''' <summary>
    ''' The Load handler reads every setting from this field, so the form has to be built with the
    ''' constructor that takes an import object.
    ''' </summary>
    Private WRDBImport As clsWRDBImport

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub New(ByRef _WRDBImport As clsWRDBImport)
        ' Calling the parameterless constructor first runs InitializeComponent, so the combo boxes
        ' exist before their item lists are filled.
        Me.New()
        WRDBImport = _WRDBImport
        With WRDBImport
            With Me.cboRCodes.Items
                .Clear()
                ' This placeholder stays at index 0, and Load selects that index when no
                ' conversion group is set.
                .Add("(None)")
                .AddRange(WRDBProject.DB.GetRecordList("ConvGrp", "ConvGroup", "").ToArray)
            End With

            With Me.cboCulture.Items
                .Clear()
                ' The placeholder starts with "(", and Load uses that prefix to mean "use the
                ' current culture". For example, a stored name of "(Current: en-US)" selects index
                ' 0 rather than being looked up as a culture name.
                .Add(String.Format("(Current: {0})", My.Application.Culture.Name))
                For Each Culture As Globalization.CultureInfo In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.AllCultures)
                    ' The invariant culture has an empty name, so this check leaves it out and no
                    ' blank entry appears in the list.
                    If Not Culture.Name.Trim = "" Then .Add(Culture.Name)
                Next Culture
            End With
        End With
    End Sub
    ''' <summary>
    ''' The handler tells the seven buttons apart by comparing Sender by reference, so each button
    ''' listed in Handles needs a matching branch here.
    ''' </summary>
    Private Sub btnInfo_Click(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnBypass.Click, btnRCodes.Click, btnValidate.Click, btnCulture.Click, btnSkipConv.Click, btnSheet.Click, btnTable.Click
        Dim infoText As String = ""
        If Sender Is btnValidate Then
            ' In Visual Basic, "\n" inside a string is not an escape, so the text holds literal
            ' backslash-n pairs that are swapped for vbCr just before display.
            infoText = "This will compare imported values for Station ID, PCode, CCode, and RCode with values found in the appropriate Support tables. If not found, a warning will be issued and a new Support table entry will be made and you'll have to complete all other fields for the newly added records." _
                        & "\n\n" _
                        & "In addition, all imported numeric Values (i.e., values imported under PCode column headings or the 'Result' column heading) will be compared with allowable ranges in the PCodes support table. Warnings will be issued if out of range values are found." _
                        & "\n\n" _
                        & "This option will somewhat slow down the speed of import operations."
        ElseIf Sender Is btnRCodes Then
            infoText = "This option relates to the automatic conversion of RCodes upon import. If RCodes are being imported as a separate column, then the 'Conv Grp' header can be specified to read a specific named conversion group from that Support table. Conversion groups contain both 'convert from' and convert to' values and placed in named groups. You can specify similar 'on-the-fly' import conversions for any column." _
                        & "\n\n" _
                        & "However, the above procedure only works if RCode is being imported from a separate column. If the RCode is 'embedded' in the numeric Result field (like '<1.23') and you want to do the RCode conversion, select the previously specified conversion group." _
                        & "\n\n" _
                        & "This option is likely to have relatively little impact upon import speed."
        ElseIf Sender Is btnBypass Then
            infoText = "If the import file is already in a tab-delimited text file with column headings and the data fields in the exactly correct order and data type, you can bypass all conversions and directly import the data into WRDB. Refer to the documentation about the required fields for each table. The type of table being imported will be discerned from the field names in the import table."
        ElseIf Sender Is btnCulture Then
            infoText = "In some instances the format of the imported data may differ from the format specified by your operating system associated with your culture setting. For example, if Windows is configured for use in France which formats dates like dd/MM/yyyy HH:mm and numbers like 1.234,56 but your import data is formatted for another culture (like the good ole USA), you can override the assumed culture-specific formats here."
        ElseIf Sender Is btnSkipConv Then
            infoText = "When conversion groups are used to convert incoming data, check this box to ignore records which have no corresponding values in the 'From:' field. If not checked, the records will be imported and that field will remain unchanged. For example, if your conversion group contains two entries (DISSOX-->DO and TOTP-->PTOTAL) and and record is imported having a value of NIT, if this box is checked the record will be skipped and not imported, otherwise it will just be assigned its original value (NIT)."
        ElseIf Sender Is btnSheet Then
            infoText = "If importing from an Excel file (.xlsx) the desired data may be located on something other than the first sheet. If you want to save the default sheet name for frequent use (such as for Scheduled Imports), enter the sheet name here. If blank, it will default to the first sheet in the workbook, regardless of its name."
        ElseIf Sender Is btnTable Then
            infoText = "If importing from an Excel file (.xlsx) the desired data may be located in an Excel named 'table'. If you want to save the default table name for frequent use (such as for Scheduled Imports), enter the table name here. If blank, no table will be used and it will default to the contents starting at the upper left corner of the sheet."
        End If
        ' The box title is the button caption with the mnemonic "&" removed, so a caption of
        ' "&Validate" becomes the title "Validate".
        MsgBox(infoText.Replace("\n", vbCr), MsgBoxStyle.Information, CType(Sender, Button).Text.Replace("&", ""))
    End Sub
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With WRDBImport
            chkValidate.Checked = .ValidateSupport
            ' An empty group name picks "(None)". Any other name is assigned to Text, which
            ' selects the matching list item if one exists.
            If .RCodeConvGroup = "" Then
                cboRCodes.SelectedIndex = 0
            Else
                Me.cboRCodes.Text = .RCodeConvGroup
            End If
            ' A name starting with "(" is the stored placeholder text rather than a real culture
            ' name, so the current-culture entry is selected instead.
            If .CultureName.StartsWith("(") Then
                cboCulture.SelectedIndex = 0
            Else
                cboCulture.Text = .CultureName
            End If
            chkSkipConv.Checked = .SkipMissingConv
            ' The sheet and table names are shown as stored. Per the help text, blank values fall
            ' back to the first sheet and to no table.
            txtSheet.Text = .ExcelSheet
            txtTable.Text = .ExcelTable
        End With
    End Sub
End Class
