' Holds optional graph selection limits and four code lists, each defaulting to an unbounded or
' empty value. ToString turns whichever are set into a semicolon-separated summary, or "None" when
' nothing narrows the selection.
Option Explicit On

''' <summary>
''' Object holding any additional selection criteria for the graph.  This is a friend
''' class so only isible within this assembly
''' </summary>
''' <remarks></remarks>
Friend Class clsMoreCriteria
   Friend Property MinDate As Date = DateTime.MinValue
   Friend Property MaxDate As Date = DateTime.MaxValue
   Friend Property MinDepth As Double = Double.MinValue
   Friend Property MaxDepth As Double = Double.MaxValue
   Friend Property MinWidth As Double = Double.MinValue
   Friend Property MaxWidth As Double = Double.MaxValue
   Friend Property lstCCodes As New List(Of String)
   Friend Property lstLCodes As New List(Of String)
   Friend Property lstSCodes As New List(Of String)
   Friend Property lstQCodes As New List(Of String)


   Public Overrides Function ToString() As String
      Dim strResult As String = ""

      ' Dates count as set only when they fall inside 1800 to 3000, so the MinValue and MaxValue
      ' defaults stay out of the summary.
      If MinDate > #1/1/1800# Or MaxDate < #1/1/3000# Then
         strResult &= IIf(strResult = "", "", "; ") & String.Format("Dates: {0:d}-{1:d}", MinDate, MaxDate)
      End If

      ' Both the type extremes and plus or minus 9999 mean no limit, and shown values are clamped
      ' to that range, so MinDepth -20000 with MaxDepth 50 prints "Depths: -9999-50".
      If (MinDepth <> Double.MinValue And MinDepth <> -9999) Or
         (MaxDepth <> Double.MaxValue And MaxDepth <> 9999) Then
         strResult &= IIf(strResult = "", "", "; ") &
            String.Format("Depths: {0}-{1}", Math.Max(-9999, MinDepth), Math.Min(9999, MaxDepth))
      End If

      If (MinWidth <> Double.MinValue And MinWidth <> -9999) Or
         (MaxWidth <> Double.MaxValue And MaxWidth <> 9999) Then
         strResult &= IIf(strResult = "", "", "; ") &
            String.Format("Widths: {0}-{1}", Math.Max(-9999, MinWidth), Math.Min(9999, MaxWidth))
      End If

      For i As Integer = 1 To 4
         ' Choose picks the i-th list and its label, so each non-empty list adds a part such as
         ' "LCodes: A,B".
         Dim lst As List(Of String) = Choose(i, lstCCodes, lstLCodes, lstSCodes, lstQCodes)
         Dim strCat As String = CStr(Choose(i, "CCodes", "LCodes", "SCodes", "QCodes"))
         Dim strCodes As String = ""
         For Each s As String In lst
            strCodes &= IIf(strCodes = "", "", ",") & s
         Next
         If lst.Count > 0 Then
            strResult &= IIf(strResult = "", "", "; ") & String.Format("{0}: {1}", strCat, strCodes)
         End If
      Next

      If strResult = "" Then strResult = "None"
      Return strResult

   End Function
End Class
