Imports AutoReporter2008.modGlobals	'AutoReporter2008 Global Procedures
Imports System.Text
Imports System.Data.OleDb
Imports Word = Microsoft.Office.Interop.Word

Partial Module modRptProcs
    Friend Function funCreateDOCFile(ByVal strCompanyName As String, ByVal strCompanyPath As String, _
                                        ByRef objReptRet As Object, ByVal strFilePath As String) As Boolean
        ' ***************************************************************
        '  Purpose:      Create a DOC style report.
        '
        '  Parameters:   strCompanyName - database name
        '                strCompanyPath - path of the company file
        '                objReptRet - report object
        '                strFilePath - file path for DOC file
        '
        '  Returns:      True/False - success/failure
        ' ***************************************************************

        Dim intCount As Integer, intCount1 As Integer = 0, intCount2 As Integer = 0
        ' intRowPos is the 1-based Word paragraph number of the line being built. It must go up by
        ' one with every vbCr appended, or the recorded positions will format the wrong
        ' paragraphs.
        Dim intRowPos As Integer = 1, intAmountCol As Integer = 0
        ' Each intPosN is the last used index of aryPosN. It starts at -1 so the array stays
        ' Nothing until its first ReDim, which is why each formatting loop is guarded by intPosN
        ' >= 0.
        Dim intPos1 As Integer = -1, intPos2 As Integer = -1, intPos3 As Integer = -1
        Dim intPos4 As Integer = -1, intPos5 As Integer = -1, intPos6 As Integer = -1
        Dim intPos7 As Integer = -1, intPos8 As Integer = -1
        Dim intSepSpacing As Integer = 0
        Dim aryPos1() As Integer, aryPos2() As Integer, aryPos3() As Integer
        Dim aryPos4() As Integer, aryPos5() As Integer, aryPos6() As Integer
        Dim aryPos7() As Integer, aryPos8() As Integer
        Dim intDataRowCount As Integer = 0
        Dim lngCurrentColumn As Integer = 0, lngNextColumn As Integer = 0
        Dim strColData As String = ""
        Dim objDoc As Microsoft.Office.Interop.Word.Document
        Dim objApp As Microsoft.Office.Interop.Word.Application
        Dim objReportDataList As Object
        Dim rfRange As Word.Range
        Dim sbReportData As New StringBuilder

        ' The function assumes success. It becomes False only when the row and column counts fail
        ' or an error reaches the outer Catch.
        funCreateDOCFile = True

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Try
            ' Word is started late-bound. This instance is closed with Quit once the document is
            ' saved, or when the report cannot be written.
            objApp = CreateObject("Word.Application")
            objDoc = objApp.Documents.Add(DocumentType:=0)

            objDoc.Select()

            'Store the total row and column count in our variables
            Try
                ' If the report gives no row or column count, the function closes Word and returns
                ' False before any text is written.
                intDataRowCount = objReptRet.NumRows.GetValue
                intAmountCol = objReptRet.NumColumns.GetValue

                If intAmountCol <= 0 Then intAmountCol = 1
            Catch
                funCreateDOCFile = False
                objDoc.Close()
                objApp.Quit()
                Exit Function
            End Try

            Try
                'write headers to report
                With sbReportData

                    'write today's date to the top of report
                    .Append(Now.ToString)
                    ' Date, company name and path lines are collected together and later
                    ' right-aligned at size 10 in bold.
                    intPos8 += 1
                    ReDim Preserve aryPos8(intPos8)
                    aryPos8(intPos8) = intRowPos
                    .Append(vbCr)
                    intRowPos += 1

                    If g_blnDisplayName Then
                        'Add the name of the selected company
                        .Append(strCompanyName)
                        intPos8 += 1
                        ReDim Preserve aryPos8(intPos8)
                        aryPos8(intPos8) = intRowPos
                        .Append(vbCr)
                        intRowPos += 1
                    End If
                    If g_blnDisplayPath Then
                        'Add the path of the selected company
                        .Append(strCompanyPath)
                        intPos8 += 1
                        ReDim Preserve aryPos8(intPos8)
                        aryPos8(intPos8) = intRowPos
                        .Append(vbCr)
                        intRowPos += 1
                    End If

                    'Display the report title
                    .Append(objReptRet.ReportTitle.GetValue)
                    ' The title paragraph is later set to 18 point bold and centred.
                    intPos1 += 1
                    ReDim Preserve aryPos1(intPos1)
                    aryPos1(intPos1) = intRowPos
                    .Append(vbCr)
                    intRowPos += 1

                    'if report basis is not nothing then it will be defined if summary or detail report else display its nothing
                    If objReptRet.ReportBasis IsNot Nothing Then
                        .Append(objReptRet.ReportBasis.GetAsString)
                        .Append(" - ")
                        .Append(objReptRet.ReportSubtitle.GetValue)
                    Else

                        'display the sub-title which will be nothing. If nothing then the dates should be in the sub-title, 
                        'in the case of inventory valuation then it should show as of the date 
                        .Append(objReptRet.ReportSubtitle.GetValue)

                    End If
                    ' The subtitle paragraph, with the basis prefix when a basis exists, is later
                    ' set to 12 point bold and centred.
                    intPos2 += 1
                    ReDim Preserve aryPos2(intPos2)
                    aryPos2(intPos2) = intRowPos
                    .Append(vbCr)
                    intRowPos += 1

                    ' This empty paragraph separates the subtitle from the column headers and
                    ' becomes a merged row in the table.
                    .Append(vbCr)
                    intRowPos += 1

                    'Create the column headers in a tab delimited form to input into range
                    For intCount = 0 To objReptRet.ColDescList.Count
                        Try
                            For intCount1 = 0 To objReptRet.ColDescList.GetAt(intCount).ColTitleList.Count - 1
                                Try
                                    'in case there is no data in the column the code below will capture the error and insert a tab
                                    If objReptRet.ColDescList.GetAt(intCount).ColTitleList.GetAt(intCount1).value Is Nothing Then
                                        .Append(vbTab)
                                    Else
                                        ' Each column title is followed by a tab. Missing or
                                        ' unreadable titles still add a tab so the header fields
                                        ' stay aligned with the data columns.
                                        .Append(objReptRet.ColDescList.GetAt(intCount).ColTitleList.GetAt(intCount1).value.GetValue)
                                        .Append(vbTab)
                                    End If
                                Catch
                                    .Append(vbTab)
                                End Try
                            Next intCount1
                        Catch
                        End Try
                    Next intCount
                    'remove last tab
                    If .Chars(.Length - 1) = vbTab Then .Remove(.Length - 1, 1)

                    ' The column header paragraph is later set to 8 point and not bold.
                    intPos3 += 1
                    ReDim Preserve aryPos3(intPos3)
                    aryPos3(intPos3) = intRowPos
                    .Append(vbCr)
                    intRowPos += 1

                    'This for..next loop will process through all the data and separate each column 
                    'by a tab which we'll use when we convert text to table range
                    If objReptRet.ReportData IsNot Nothing Then
                        objReportDataList = objReptRet.ReportData.ORReportDataList

                        ' The loop is driven by NumRows. Any row that throws is swallowed by the
                        ' Catch below, and the rest of the report still renders.
                        For intCount = 0 To intDataRowCount - 1

                            Try
                                Select Case objReportDataList.GetAt(intCount).ortype
                                    Case QBFC5Lib.ENORReportData.orrdTextRow
                                        Try
                                            If objReportDataList.GetAt(intCount).TextRow.value IsNot Nothing Then
                                                .Append(objReportDataList.GetAt(intCount).TextRow.value.GetValue)
                                            End If
                                        Catch
                                        End Try
                                        ' The position is recorded even when the text could not be
                                        ' read, because the paragraph for this row is still
                                        ' written at the end of the loop.
                                        intPos4 += 1
                                        ReDim Preserve aryPos4(intPos4)
                                        aryPos4(intPos4) = intRowPos

                                    Case QBFC5Lib.ENORReportData.orrdDataRow
                                        Try
                                            If objReportDataList.GetAt(intCount).DataRow.ColDataList IsNot Nothing Then

                                                intSepSpacing = 0
                                                lngCurrentColumn = 0
                                                lngNextColumn = 0

                                                intCount1 = objReportDataList.GetAt(intCount).DataRow.ColDataList.Count

                                                strColData = ""
                                                For intCount2 = 0 To intCount1 - 1

                                                    'Get the first value of the row and place into text
                                                    Try
                                                        strColData = objReportDataList.GetAt(intCount).DataRow.ColDataList.GetAt(intCount2).value.GetValue

                                                        'Add a column separator to keep text in the proper column
                                                        lngCurrentColumn = objReportDataList.GetAt(intCount).DataRow.ColDataList.GetAt(intCount2).colID.GetValue
                                                        ' This pads skipped column IDs with empty fields so
                                                        ' the value lands in its own column. For example, if
                                                        ' the previous colID was 1 and this one is 4, the
                                                        ' loop adds 2 tabs. With the tab already written
                                                        ' after column 1, the value becomes the 4th field.
                                                        If lngCurrentColumn - lngNextColumn > 1 Then
                                                            For intSepSpacing = 1 To lngCurrentColumn - lngNextColumn - 1
                                                                .Append(vbTab)
                                                            Next
                                                        End If
                                                        lngNextColumn = lngCurrentColumn

                                                        ' Values that are only whitespace are written as a
                                                        ' single space rather than an empty field.
                                                        If strColData.Trim = "" Then
                                                            strColData = " "
                                                        End If
                                                        .Append(strColData)
                                                        .Append(vbTab)
                                                    Catch
                                                        ' A column that fails to read still writes a
                                                        ' separator, so the following columns are not pulled
                                                        ' one cell to the left.
                                                        .Append(vbTab)
                                                    End Try
                                                Next

                                            End If
                                        Catch
                                        End Try
                                        ' This strips the trailing tab so Word does not create
                                        ' an extra empty cell at the end of the row. A row that
                                        ' wrote nothing keeps the paragraph mark before it.
                                        If .Chars(.Length - 1) = vbTab Then .Remove(.Length - 1, 1)

                                        intPos5 += 1
                                        ReDim Preserve aryPos5(intPos5)
                                        aryPos5(intPos5) = intRowPos

                                    Case QBFC5Lib.ENORReportData.orrdSubtotalRow
                                        Try
                                            If objReportDataList.GetAt(intCount).SubtotalRow.ColDataList IsNot Nothing Then

                                                intSepSpacing = 0
                                                lngCurrentColumn = 0
                                                lngNextColumn = 0

                                                intCount1 = objReportDataList.GetAt(intCount).SubtotalRow.ColDataList.Count

                                                For intCount2 = 0 To intCount1 - 1

                                                    lngCurrentColumn = objReportDataList.GetAt(intCount).SubtotalRow.ColDataList.GetAt(intCount2).colID.GetValue
                                                    ' A negative or zero upper bound runs this loop zero
                                                    ' times, so adjacent IDs need no If. With
                                                    ' lngNextColumn at 0 and a first colID of 1, no
                                                    ' tab is added.
                                                    For intSepSpacing = 1 To lngCurrentColumn - 1 - lngNextColumn
                                                        .Append(vbTab)
                                                    Next
                                                    lngNextColumn = lngCurrentColumn

                                                    ' The subtotal value is written without a blank
                                                    ' check. A missing value throws, and the Catch
                                                    ' leaves the row cut short at that column.
                                                    .Append(objReportDataList.GetAt(intCount).SubtotalRow.ColDataList.GetAt(intCount2).value.GetValue)
                                                    .Append(vbTab)

                                                Next
                                            End If
                                        Catch
                                        End Try
                                        If .Chars(.Length - 1) = vbTab Then .Remove(.Length - 1, 1)

                                        intPos6 += 1
                                        ReDim Preserve aryPos6(intPos6)
                                        aryPos6(intPos6) = intRowPos

                                        .Append(vbCr)
                                        intRowPos += 1

                                    Case QBFC5Lib.ENORReportData.orrdTotalRow
                                        Try
                                            If objReportDataList.GetAt(intCount).TotalRow.ColDataList IsNot Nothing Then

                                                intSepSpacing = 0
                                                lngCurrentColumn = 0
                                                lngNextColumn = 0

                                                ' This puts an empty paragraph before the total row.
                                                ' intRowPos is advanced so the total's recorded
                                                ' position stays correct.
                                                .Append(vbCr)
                                                intRowPos += 1

                                                intCount1 = objReportDataList.GetAt(intCount).TotalRow.ColDataList.Count

                                                For intCount2 = 0 To intCount1 - 1

                                                    lngCurrentColumn = objReportDataList.GetAt(intCount).TotalRow.ColDataList.GetAt(intCount2).colID.GetValue
                                                    For intSepSpacing = 1 To lngCurrentColumn - 1 - lngNextColumn
                                                        .Append(vbTab)
                                                    Next
                                                    lngNextColumn = lngCurrentColumn

                                                    ' Like the subtotal rows, a failing total value ends
                                                    ' the row early. The trailing tab is still
                                                    ' stripped below.
                                                    .Append(objReportDataList.GetAt(intCount).TotalRow.ColDataList.GetAt(intCount2).value.GetValue)
                                                    .Append(vbTab)

                                                Next
                                            End If
                                        Catch
                                        End Try
                                        If .Chars(.Length - 1) = vbTab Then .Remove(.Length - 1, 1)

                                        intPos7 += 1
                                        ReDim Preserve aryPos7(intPos7)
                                        aryPos7(intPos7) = intRowPos

                                        .Append(vbCr)
                                        intRowPos += 1

                                    Case QBFC5Lib.ENORReportData.orrdBlankRow
                                        .Append(vbCr)
                                        intRowPos += 1

                                End Select
                            Catch

                            End Try

                            ' Every report row ends here with a paragraph mark, whatever its type
                            ' and even if reading it failed. Subtotal, total and blank rows have
                            ' already added one of their own, so each is followed by an empty
                            ' paragraph.
                            .Append(vbCr)
                            intRowPos += 1
                        Next
                    End If
                End With

                'Paste data into our document for conversion to a table
                objDoc.Range.InsertAfter(sbReportData.ToString)

                'Format report title text
                If intPos1 >= 0 Then
                    ' These passes format by paragraph number on the flat text, so they must run
                    ' before ConvertToTable. After conversion, each line becomes a table row and
                    ' these indexes no longer apply.
                    For intCount = 0 To aryPos1.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos1(intCount)).Range
                        rfRange.Font.Size = 18
                        rfRange.Font.Bold = True
                        rfRange.ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphCenter
                        rfRange = Nothing
                    Next
                End If

                'Format subtitle text
                If intPos2 >= 0 Then
                    For intCount = 0 To aryPos2.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos2(intCount)).Range
                        rfRange.Font.Size = 12
                        rfRange.Font.Bold = True
                        rfRange.ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphCenter
                        rfRange = Nothing
                    Next
                End If

                'Format column header text
                If intPos3 >= 0 Then
                    For intCount = 0 To aryPos3.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos3(intCount)).Range
                        rfRange.Font.Size = 8
                        rfRange.Font.Bold = False
                        rfRange = Nothing
                    Next
                End If

                'Format text row text
                If intPos4 >= 0 Then
                    For intCount = 0 To aryPos4.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos4(intCount)).Range
                        rfRange.Font.Size = 8
                        rfRange.Font.Bold = True
                        rfRange = Nothing
                    Next
                End If

                'Format subtotal row text
                If intPos6 >= 0 Then
                    For intCount = 0 To aryPos6.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos6(intCount)).Range
                        rfRange.Font.Size = 8
                        rfRange.Font.Bold = True
                        rfRange = Nothing
                    Next
                End If

                'Format total row text
                If intPos7 >= 0 Then
                    For intCount = 0 To aryPos7.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos7(intCount)).Range
                        rfRange.Font.Size = 8
                        rfRange.Font.Bold = True
                        rfRange = Nothing
                    Next
                End If

                'Format data row text
                If intPos5 >= 0 Then
                    For intCount = 0 To aryPos5.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos5(intCount)).Range
                        rfRange.Font.Size = 8
                        rfRange.Font.Bold = False
                        rfRange = Nothing
                    Next
                End If

                'Format date, company name and path text
                If intPos8 >= 0 Then
                    For intCount = 0 To aryPos8.GetUpperBound(0)
                        rfRange = objDoc.Paragraphs.Item(aryPos8(intCount)).Range
                        rfRange.Font.Size = 10
                        rfRange.Font.Bold = True
                        rfRange.ParagraphFormat.Alignment = Microsoft.Office.Interop.Word.WdParagraphAlignment.wdAlignParagraphRight
                        rfRange = Nothing
                    Next
                End If

                'Convert delimited text into table
                objDoc.Range.ConvertToTable(Separator:=vbTab, Format:=Word.WdTableFormat.wdTableFormatProfessional, ApplyBorders:=False)

                ' Rows 1 to 4 are always single-field lines. Without name or path they are the
                ' date, title, subtitle and the blank line, and merging lets the text span the
                ' table width. The name and path lines each shift the column header row down by
                ' one: it is row 5 with neither, 6 with one, and 7 with both.
                If objDoc.Tables.Count > 0 Then

                    objDoc.Tables.Item(1).Rows.Item(1).Cells.Merge()
                    objDoc.Tables.Item(1).Rows.Item(2).Cells.Merge()
                    objDoc.Tables.Item(1).Rows.Item(3).Cells.Merge()
                    objDoc.Tables.Item(1).Rows.Item(4).Cells.Merge()

                    If g_blnDisplayName And g_blnDisplayPath Then
                        objDoc.Tables.Item(1).Rows.Item(5).Cells.Merge()
                        objDoc.Tables.Item(1).Rows.Item(6).Cells.Merge()
                        ' This shades the column header row, which follows the merged lines above
                        ' it.
                        objDoc.Tables.Item(1).Rows.Item(7).Shading.BackgroundPatternColor = 13421772
                    Else
                        If g_blnDisplayName Or g_blnDisplayPath Then
                            objDoc.Tables.Item(1).Rows.Item(5).Cells.Merge()
                            objDoc.Tables.Item(1).Rows.Item(6).Shading.BackgroundPatternColor = 13421772
                        Else
                            objDoc.Tables.Item(1).Rows.Item(5).Shading.BackgroundPatternColor = 13421772
                        End If
                    End If

                End If

            Catch excError As Exception
                ' An error while building or formatting is shown to the user but does not stop the
                ' save below. In that case the function still returns True.
                MessageBox.Show(excError.Message)
            End Try

            ' The document is saved in whatever state it reached, including an unconverted or
            ' partly formatted one.
            objDoc.SaveAs(strFilePath)
            objDoc.Close()
            objApp.Quit()
            objApp = Nothing

        Catch excError As Exception
            MessageBox.Show(excError.Message)
            ' This passes the error to the shared handler after the user has seen the message.
            g_subHandleExp("funCreateDOCFile", excError)
            funCreateDOCFile = False
            ' Word is quit here too, without saving, so a failed save leaves no instance running.
            If objApp IsNot Nothing Then objApp.Quit(SaveChanges:=False)
        Finally
            ' This runs on every exit, including the early Exit Function after the count failure,
            ' so the wait cursor is always reset.
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Function

End Module
