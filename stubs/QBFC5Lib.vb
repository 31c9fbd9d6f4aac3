' Stand-in for the QuickBooks SDK's report classes (QuickBooks is a host program, not to be had here).
' A report holds what its caller puts in; lists throw on an index out of range.
Namespace QBFC5Lib

    Public Enum ENORReportData
        orrdTextRow
        orrdDataRow
        orrdSubtotalRow
        orrdTotalRow
        orrdBlankRow
    End Enum

    ''' <summary>One value of a report.</summary>
    Public Class QBValue
        Private ReadOnly mValue As Object

        Public Sub New(ByVal value As Object)
            mValue = value
        End Sub

        Public Function GetValue() As Object
            Return mValue
        End Function

        Public Function GetAsString() As String
            Return CStr(mValue)
        End Function
    End Class

    Public Class QBList(Of T)
        Inherits List(Of T)

        Public Function GetAt(ByVal index As Integer) As T
            Return Me(index)
        End Function
    End Class

    Public Class ReportRet
        Public Property NumRows As QBValue
        Public Property NumColumns As QBValue
        Public Property ReportTitle As QBValue
        Public Property ReportSubtitle As QBValue
        Public Property ReportBasis As QBValue
        Public ReadOnly Property ColDescList As New QBList(Of ColDesc)
        Public Property ReportData As ReportData
    End Class

    Public Class ColDesc
        Public ReadOnly Property ColTitleList As New QBList(Of TextValue)
    End Class

    Public Class ReportData
        Public ReadOnly Property ORReportDataList As New QBList(Of ORReportData)
    End Class

    ''' <summary>One row of a report; ortype tells which of the row members is filled.</summary>
    Public Class ORReportData
        Public Property ortype As ENORReportData
        Public Property TextRow As TextValue
        Public Property DataRow As DataRow
        Public Property SubtotalRow As DataRow
        Public Property TotalRow As DataRow
    End Class

    ''' <summary>A column title or a text row.</summary>
    Public Class TextValue
        Public Property value As QBValue
    End Class

    Public Class DataRow
        Public ReadOnly Property ColDataList As New QBList(Of ColData)
    End Class

    Public Class ColData
        Inherits TextValue
        Public Property colID As QBValue
    End Class

End Namespace
