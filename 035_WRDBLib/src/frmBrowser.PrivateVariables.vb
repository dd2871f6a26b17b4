' Holds the browser form's state fields, builds its controls through the designer initializer, and
' on disposal releases the designer components before handing off to the base form.
Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Private variables"
    Dim MyTableIsView As Boolean = False
    Dim MaxRecords As Integer = 1000
    Friend FillIsComplete As Boolean = True
    Dim HasBlob As Boolean = False
    Friend SqlString As String = ""
    Friend lstSortFields As New List(Of String)
    Private dictSigFigs As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' The upper bound is 14, so the array holds 15 entries, indexes 0 through 14.
    ''' </summary>
    Friend arFilters(14) As String
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
