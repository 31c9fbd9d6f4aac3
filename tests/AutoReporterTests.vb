Imports System.IO
Imports System.Reflection
Imports AutoReporter2008
Imports QBFC5Lib
Imports Word = Microsoft.Office.Interop.Word

Public Class AutoReporterTests

    <Fact>
    Public Sub MainWindowHoldsItsDeclaredControls()
        Using frm As New frmMain
            ' Reflection collects only the fields declared on frmMain itself (instance,
            ' non-public) whose type is a Control or derives from one. The count of 50 fails if a
            ' control field is added or removed. Each field must also be created and placed on
            ' this same form, checked through FindForm.
            Dim fields = GetType(frmMain).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Where(Function(f) GetType(Control).IsAssignableFrom(f.FieldType)).ToList()
            Assert.Equal(50, fields.Count)
            For Each fld In fields
                Dim ctl As Control = CType(fld.GetValue(frm), Control)
                Assert.True(ctl IsNot Nothing AndAlso ctl.FindForm() Is frm, fld.Name)
            Next
            Assert.Contains(frm.ToolStripStatusLabel, frm.stMain.Items.Cast(Of ToolStripItem))
            Assert.Equal("Email", frm.chkEmail.Text)
            Assert.Same(frm.gbEmail, frm.txtTo.Parent)
        End Using
    End Sub

    ''' <summary>Cells by column ID: Nothing skips that column.</summary>
    Private Shared Function Cols(ByVal ParamArray values() As String) As DataRow
        ' colID is the 1-based position of the argument. A Nothing argument adds no ColData, so
        ' gaps appear in the IDs: Cols("Fees", Nothing, "50") gives colIDs 1 and 3. The DOC test
        ' expects an empty Qty cell for that row.
        Dim row As New DataRow
        For i As Integer = 0 To values.Length - 1
            If values(i) IsNot Nothing Then row.ColDataList.Add(New ColData With {.colID = New QBValue(i + 1), .value = New QBValue(values(i))})
        Next
        Return row
    End Function

    Private Shared Function NewReport(ByVal strBasis As String) As ReportRet
        ' NumRows 7 matches the seven rows added below, and NumColumns 3 matches the three column
        ' titles. The unreadable-row-count test clears NumRows on a report made here.
        Dim rpt As New ReportRet With {.NumRows = New QBValue(7), .NumColumns = New QBValue(3), .ReportData = New ReportData,
            .ReportTitle = New QBValue("Profit & Loss"), .ReportSubtitle = New QBValue("January 1, 2008")}
        ' Passing Nothing leaves ReportBasis unset, so the subtitle is expected to appear without
        ' a basis in front of it.
        If strBasis IsNot Nothing Then rpt.ReportBasis = New QBValue(strBasis)
        For Each strTitle As String In {"Name", "Qty", "Amount"}
            Dim col As New ColDesc
            col.ColTitleList.Add(New TextValue With {.value = New QBValue(strTitle)})
            rpt.ColDescList.Add(col)
        Next
        With rpt.ReportData.ORReportDataList
            .Add(New ORReportData With {.ortype = ENORReportData.orrdTextRow, .TextRow = New TextValue With {.value = New QBValue("Income")}})
            .Add(New ORReportData With {.ortype = ENORReportData.orrdDataRow, .DataRow = Cols("Sales, retail", "3", "300")})
            .Add(New ORReportData With {.ortype = ENORReportData.orrdDataRow, .DataRow = Cols("Fees", Nothing, "50")})
            ' A data row with no ColData at all is expected to save as a single empty cell after
            ' its format.
            .Add(New ORReportData With {.ortype = ENORReportData.orrdDataRow, .DataRow = Cols()})
            .Add(New ORReportData With {.ortype = ENORReportData.orrdSubtotalRow, .SubtotalRow = Cols("Total Income", Nothing, "350")})
            .Add(New ORReportData With {.ortype = ENORReportData.orrdTotalRow, .TotalRow = Cols("Net", Nothing, "350")})
            .Add(New ORReportData With {.ortype = ENORReportData.orrdBlankRow})
        End With
        Return rpt
    End Function

    ''' <summary>Writes the report and gives each saved line as its format followed by its cells.</summary>
    Private Shared Function WriteDoc(ByVal rpt As ReportRet, ByRef blnResult As Boolean) As String()()
        ' A new GUID per call keeps concurrent or repeated runs from reading each other's output.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".doc")
        blnResult = modRptProcs.funCreateDOCFile("Acme Ltd", "/data/acme.qbw", rpt, strFile)
        ' A report that saved no file gives Nothing instead of lines.
        If Not File.Exists(strFile) Then Return Nothing
        Dim lines = File.ReadAllLines(strFile).Select(Function(l) l.Split(ControlChars.Tab)).ToArray()
        File.Delete(strFile)
        Return lines
    End Function

    <Fact>
    Public Sub DocReportIsWrittenThroughWord()
        Dim blnResult As Boolean
        Dim lines = WriteDoc(NewReport("Accrual"), blnResult)
        Assert.True(blnResult)
        Assert.Equal("10 bold wdAlignParagraphRight 0", lines(0)(0))
        Assert.Equal({"18 bold wdAlignParagraphCenter 0", "Profit & Loss"}, lines(1))
        Assert.Equal("12 bold wdAlignParagraphCenter 0", lines(2)(0))
        Assert.StartsWith("Accrual - January 1", lines(2)(1))
        ' Each of the first four lines holds the format plus exactly one cell.
        For i As Integer = 0 To 3
            Assert.Equal(2, lines(i).Length)
        Next
        Assert.Equal({"8 regular wdAlignParagraphLeft 13421772", "Name", "Qty", "Amount"}, lines(4))
        Assert.Equal({"8 bold wdAlignParagraphLeft 0", "Income"}, lines(5))
        Assert.Equal({"8 regular wdAlignParagraphLeft 0", "Sales, retail", "3", "300"}, lines(6))
        ' The Fees row has no colID 2, so its middle cell is empty.
        Assert.Equal({"8 regular wdAlignParagraphLeft 0", "Fees", "", "50"}, lines(7))
        Assert.Equal({"8 regular wdAlignParagraphLeft 0", ""}, lines(8))
        Assert.Equal({"8 bold wdAlignParagraphLeft 0", "Total Income", "", "350"}, lines(9))
        Assert.Equal({"8 bold wdAlignParagraphLeft 0", "Net", "", "350"}, lines(12))
        Assert.Equal(16, lines.Length)
    End Sub

    <Theory>
    <InlineData(True, True, 7)>
    <InlineData(False, True, 6)>
    Public Sub CompanyLinesMoveTheHeaderRow(ByVal blnName As Boolean, ByVal blnPath As Boolean, ByVal intHeaderRow As Integer)
        ' These are shared globals. The Finally block puts both back to False, which is the state
        ' the other DOC tests expect, for example the header row at index 4.
        g_blnDisplayName = blnName
        g_blnDisplayPath = blnPath
        Try
            Dim blnResult As Boolean
            Dim lines = WriteDoc(NewReport("Cash"), blnResult)
            Assert.True(blnResult)
            ' With both flags on, the header is at 7 and the path line is at 7 − 5 = 2. With the
            ' name off, the header moves up to 6 and the path line to 1.
            Assert.Equal("10 bold wdAlignParagraphRight 0", lines(intHeaderRow - 5)(0))
            Assert.Equal({"8 regular wdAlignParagraphLeft 13421772", "Name", "Qty", "Amount"}, lines(intHeaderRow - 1))
            Assert.Equal("/data/acme.qbw", lines(intHeaderRow - 5)(1))
        Finally
            g_blnDisplayName = False
            g_blnDisplayPath = False
        End Try
    End Sub

    <Fact>
    Public Sub ReportWithoutBasisShowsTheSubtitleAlone()
        Dim blnResult As Boolean
        Dim lines = WriteDoc(NewReport(Nothing), blnResult)
        Assert.StartsWith("January 1", lines(2)(1))
    End Sub

    <Fact>
    Public Sub UnreadableRowCountSavesNothingAndQuitsWord()
        Dim intRunning As Integer = Word.Application.Running
        Dim rpt As ReportRet = NewReport("Accrual")
        rpt.NumRows = Nothing
        ' It starts True, so the later False proves the call set it.
        Dim blnResult As Boolean = True
        Assert.Null(WriteDoc(rpt, blnResult))
        Assert.False(blnResult)
        Assert.Equal(intRunning, Word.Application.Running)
    End Sub

    <Fact>
    Public Sub FailedSaveQuitsWord()
        Dim intRunning As Integer = Word.Application.Running
        ' The bad folder makes the save throw. BoxCloser's timer closes the resulting message box
        ' and records its caption, so the call can return.
        Using closer As New BoxCloser
            Assert.False(modRptProcs.funCreateDOCFile("Acme Ltd", "/data/acme.qbw", NewReport("Accrual"), "/no/such/folder/report.doc"))
            Assert.Contains("Error", closer.Captions)
        End Using
        Assert.Equal(intRunning, Word.Application.Running)
    End Sub
End Class
