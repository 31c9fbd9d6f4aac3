' Stand-in for Microsoft Word's object model (Word is a host program, not to be had here). CreateObject
' finds Application by its ProgId. A document keeps its paragraphs with their font and alignment, turns
' them into a table, and SaveAs writes it as plain text, one line per paragraph or table row: size, bold,
' alignment and shading, then the cells separated by tabs.
Namespace Microsoft.Office.Interop.Word

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft
        wdAlignParagraphCenter
        wdAlignParagraphRight
    End Enum

    Public Enum WdTableFormat
        wdTableFormatProfessional
    End Enum

    ''' <summary>A list counted from 1, as Word's collections are.</summary>
    Public Class Items(Of T)
        Inherits List(Of T)

        Public Shadows Function Item(ByVal Index As Integer) As T
            Return MyBase.Item(Index - 1)
        End Function
    End Class

    <System.Runtime.InteropServices.ProgId("Word.Application")> Public Class Application
        ''' <summary>Instances started and not yet quit, as Word processes stay running until Quit.</summary>
        Public Shared Running As Integer
        Public ReadOnly Property Documents As New Documents

        Public Sub New()
            Running += 1
        End Sub

        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing)
            Running -= 1
        End Sub
    End Class

    Public Class Documents
        Public Function Add(ByVal DocumentType As Object) As Document
            Return New Document
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property Paragraphs As New Items(Of Paragraph)
        Public ReadOnly Property Tables As New Items(Of Table)

        Public Sub [Select]()
        End Sub

        ''' <summary>The whole document.</summary>
        Public Function Range() As Range
            Return New Range(Me)
        End Function

        Public Sub SaveAs(ByVal FileName As Object)
            Dim lines As New List(Of String)
            For Each tbl As Table In Tables
                For Each tblRow As Row In tbl.Rows
                    lines.Add(tblRow.Range.Describe(tblRow.Shading.BackgroundPatternColor) & vbTab & String.Join(vbTab, tblRow.Cells.Values))
                Next
            Next
            For Each para As Paragraph In Paragraphs
                lines.Add(para.Range.Describe(0) & vbTab & para.Range.Text)
            Next
            IO.File.WriteAllLines(FileName, lines)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Paragraph
        Public ReadOnly Property Range As New Range(Nothing)
    End Class

    ''' <summary>The whole document (made by Document.Range) or the text of one paragraph.</summary>
    Public Class Range
        Private ReadOnly mDoc As Document
        Friend Text As String = ""
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat

        Friend Sub New(ByVal doc As Document)
            mDoc = doc
        End Sub

        Friend Function Describe(ByVal intShading As Integer) As String
            Return Font.Size & " " & If(Font.Bold, "bold", "regular") & " " & ParagraphFormat.Alignment.ToString & " " & intShading
        End Function

        ''' <summary>Adds text at the end of the document; each vbCr ends a paragraph.</summary>
        Public Sub InsertAfter(ByVal Text As String)
            If Text.EndsWith(vbCr) Then Text = Text.Remove(Text.Length - 1)
            For Each strLine As String In Text.Split(CChar(vbCr))
                Dim para As New Paragraph
                para.Range.Text = strLine
                mDoc.Paragraphs.Add(para)
            Next
        End Sub

        ''' <summary>Makes a table row of each paragraph, which keeps its format; the cells are split on the separator.</summary>
        Public Sub ConvertToTable(ByVal Separator As Object, ByVal Format As WdTableFormat, ByVal ApplyBorders As Boolean)
            Dim tbl As New Table
            For Each para As Paragraph In mDoc.Paragraphs
                tbl.Rows.Add(New Row With {.Range = para.Range, .Cells = New Cells With {.Values = para.Range.Text.Split(CStr(Separator))}})
            Next
            mDoc.Paragraphs.Clear()
            mDoc.Tables.Add(tbl)
        End Sub
    End Class

    Public Class Font
        Public Property Size As Single = 10
        Public Property Bold As Boolean
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment
    End Class

    Public Class Table
        Public ReadOnly Property Rows As New Items(Of Row)
    End Class

    Public Class Row
        Friend Range As Range
        Public Property Cells As Cells
        Public ReadOnly Property Shading As New Shading
    End Class

    Public Class Cells
        Friend Values As String()

        ''' <summary>The row's cells become one.</summary>
        Public Sub Merge()
            Values = {String.Join(" ", Values)}
        End Sub
    End Class

    Public Class Shading
        Public Property BackgroundPatternColor As Integer
    End Class

End Namespace
