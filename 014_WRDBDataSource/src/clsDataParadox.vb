' Converts a binary table file into a tab-delimited text copy in a \WRDB\ folder under the temp
' directory, then lets the text-reading base class open that copy. ExportTable relies on
' modParadox. GetHeader reads the header block into two header structures, and each GetNextRecord
' call fills modParadox.mItems with one record's values, which are written out as one text line.
' The first text line holds the field names, so the copy reads as a headed tab-delimited file.
Imports atcData
Imports System.IO

Public Class clsDataParadox : Inherits WRDB.DataSource.clsDataText

#Region " Public Types and Members "

    ''' <summary>
    ''' Stays empty until the first export fills it with the generated path through ByRef; a later
    ''' Initialize reuses that path.
    ''' </summary>
    Dim txtFilename As String = ""

#End Region '                            Public Types and Members 

    Public Overrides Sub Initialize(ByVal _Filename As String)

        ' A failed export becomes an InvalidDataException here, so the base class never opens an
        ' incomplete copy.
        If Not (ExportTable(_Filename, txtFilename)) Then
            Throw New System.IO.InvalidDataException("The Paradox table could not be exported " & _
            "and may be corrupt; run the Paradox Table Repair Utility to examine the file.")
        End If
        MyBase.Initialize(txtFilename)

    End Sub

#Region " Private Subs and Functions "

	Private Function ExportTable(ByVal PDoxFileName As String, _
								  ByRef ExportFileName As String) As Boolean

		Dim BinaryStream As FileStream = Nothing
        Dim DataBinReader As BinaryReader = Nothing
        Dim TextWriter As StreamWriter = Nothing
        Dim PDoxHeader As New modParadox.PDoxHeader
        Dim Pdox2 As New modParadox.PDoxHeader2
        Dim TotalRecords As Long = modParadox.NumRecords(PDoxFileName)

        Try
            If Not My.Computer.FileSystem.FileExists(PDoxFileName) Then
                Throw New FileNotFoundException("File not found", PDoxFileName)
            Else
                BinaryStream = New System.IO.FileStream(PDoxFileName, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)
                DataBinReader = New System.IO.BinaryReader(BinaryStream)

                Dim OutPath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\WRDB\"
                If Not My.Computer.FileSystem.DirectoryExists(OutPath) Then
                    My.Computer.FileSystem.CreateDirectory(OutPath)
                End If

                If ExportFileName = "" Then
                    ' For example, "C:\data\Sites.db" exports to "<temp>\WRDB\Sites.txt"; an
                    ' existing copy is overwritten.
                    ExportFileName = OutPath & System.IO.Path.ChangeExtension(System.IO.Path.GetFileName(PDoxFileName), "txt")
                End If
                TextWriter = New System.IO.StreamWriter(ExportFileName, False)

				' Get the header block (index block 0)
				If Not modParadox.GetHeader(DataBinReader, PDoxHeader, Pdox2) Then
					' For older files we have not yet figured out the decompression code, so we are unable
					' to process these files. Return a "failure".
					Return False
				End If

				'Write a Header to the export file
				For i As Integer = 0 To PDoxHeader.numFields - 1
					If i > 0 Then TextWriter.Write(vbTab)
					TextWriter.Write(Pdox2.fieldName(i))
				Next
				TextWriter.WriteLine()

				Dim NextRecord As modParadox.PDoxDataBlock = Nothing
				Dim recordIndex As Integer = 0
				Dim RecordsExported As Integer = 0

				' If the header reports no file blocks, the record loop is skipped and only the
				' field-name line is written.
				While PDoxHeader.fileBlocks > 0 AndAlso
					 modParadox.GetNextRecord(DataBinReader, PDoxHeader, Pdox2, NextRecord, recordIndex)

					For i As Integer = 0 To modParadox.mItems.Count - 1
						If i > 0 Then TextWriter.Write(vbTab)
						' Dates use the shared modCommon format and Booleans become "1" or "0", so
						' the text reader can parse them back.
						If TypeOf (modParadox.mItems(i)) Is Date Then
							TextWriter.Write(CDate(modParadox.mItems(i)).ToString(modCommon.MyDateTimeFormat))
						ElseIf TypeOf (modParadox.mItems(i)) Is Boolean Then
							TextWriter.Write(IIf(CBool(modParadox.mItems(i)), "1", "0"))
						Else
							TextWriter.Write(modParadox.mItems(i))
						End If
					Next i
					TextWriter.WriteLine()

					RecordsExported = RecordsExported + 1

				End While
				' Succeeds only when the exported count equals the header's record count; a
				' shortfall returns False, and Initialize then throws.
				Return RecordsExported = PDoxHeader.numRecords
			End If

        Catch e As Exception
            ExportTable = False
            ' Any error is rethrown as an ApplicationException that carries the file name, with
            ' the original as the inner exception.
            Throw New ApplicationException(String.Format("Unable to export from Paradox file ({0}); the file may be corrupted.", PDoxFileName), e)
        Finally
            ' The writer, reader and stream are each closed if they were opened.
            If TextWriter IsNot Nothing Then
                TextWriter.Close()
                TextWriter.Dispose()
            End If
            If DataBinReader IsNot Nothing Then DataBinReader.Close()
            If BinaryStream IsNot Nothing Then
                BinaryStream.Close()
                BinaryStream.Dispose()
            End If

            PDoxHeader = Nothing
            Pdox2 = Nothing
        End Try

    End Function

#End Region '                            Private Subs 

End Class
