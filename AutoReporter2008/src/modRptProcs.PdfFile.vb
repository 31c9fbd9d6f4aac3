Partial Module modRptProcs

    ''' <summary>
    '''   Placeholder for creating a PDF file of the current report. Not implemented.
    ''' </summary>
    ''' <param name="strCompanyName">-Company Name</param>
    ''' <param name="strCompanyPath">-Path the file exists at.</param>
    ''' <param name="objReptRet">By Ref Word Object that contains the report that was created.</param>
    ''' <param name="strFilePath"></param>
    ''' <returns>Always False</returns>
    Private Function funCreatePDFFile(ByVal strCompanyName As String, ByVal strCompanyPath As String, ByRef objReptRet As Object, ByVal strFilePath As String) As Boolean

    End Function
End Module
