' Copies report definitions from an older OLE DB database into a newer one. funConvertDb opens
' both connections held in the class fields, then calls funUpdateMaster and, only if that
' succeeds, funUpdateFilters. Both helpers read those fields, so they only work while funConvertDb
' has the connections open. Each helper loads the whole table from both databases into DataTables
' and adds one new row for every old row. It then writes the added rows back through a command
' builder.
Imports System.Data.OleDb

Public Class clsConvert
    ''' <summary>
    ''' Shared by both helpers; opened only in funConvertDb and disposed in its Finally, so they are
    ''' not usable outside that call.
    ''' </summary>
    Private conOld As OleDbConnection
    Private ConNew As OleDbConnection

    Public Function funConvertDb(ByVal strConstrOld As String, ByVal strConstrNew As String) As Boolean
        ' Result starts True and is set to False on any failure path; Exit Function below still
        ' runs the Finally block.
        funConvertDb = True

        ' The cursor is set before the Try and restored in Finally, so it returns to default
        ' whether the conversion succeeds or fails.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Try
            'Create ole db connections for both old & new dbs
            conOld = New OleDbConnection(strConstrOld)
            conOld.Open()
            ConNew = New OleDbConnection(strConstrNew)
            ConNew.Open()

            ' Filters are copied only after Master succeeds. The two steps share no transaction,
            ' so Master rows already written stay in the new database if the Filters step then
            ' fails.
            If Me.funUpdateMaster() Then
                If Not Me.funUpdateFilters() Then
                    funConvertDb = False
                End If
            Else
                funConvertDb = False
            End If

            Exit Function

        Catch ex As Exception
            ' The helpers catch their own errors and return False, so this catch mainly sees
            ' failures to open either connection; no message is shown for those.
            funConvertDb = False
        Finally
            If Not conOld Is Nothing Then
                conOld.Dispose()
            End If
            If Not ConNew Is Nothing Then
                ConNew.Dispose()
            End If
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End Try


    End Function

    ''' <summary>
    ''' Appends every row of the old Master table to the new Master table, mapping the old Action
    ''' code to separate output flags; returns False after showing the error message.
    ''' </summary>
    Private Function funUpdateMaster() As Boolean
        Dim OleDaUSMaster As OleDbDataAdapter, _
        OleDaMaster As OleDbDataAdapter

        Dim OleCbUSMaster As OleDbCommandBuilder, _
            OleCbMaster As OleDbCommandBuilder

        Dim dtUsMaster As DataTable, _
            dtMaster As DataTable


        Try
            OleDaUSMaster = New OleDbDataAdapter("SELECT * FROM Master", ConNew)
            ' The command builder supplies the INSERT statement that Update uses for the added
            ' rows; without it Update has no command to run.
            OleCbUSMaster = New OleDbCommandBuilder(OleDaUSMaster)
            dtUsMaster = New DataTable
            ' Existing rows in the new table load as Unchanged, so the later Update sends only the
            ' rows added below; the Fill also gives NewRow the target schema.
            OleDaUSMaster.Fill(dtUsMaster)

            OleDaMaster = New OleDbDataAdapter("SELECT * FROM Master", conOld)
            OleCbMaster = New OleDbCommandBuilder(OleDaMaster)
            dtMaster = New DataTable
            OleDaMaster.Fill(dtMaster)


            Dim drnew As DataRow
            Dim i As Long
            ' An empty old table skips the loop entirely, Update sends nothing and the method
            ' returns True.
            For i = 0 To dtMaster.Rows.Count - 1

                drnew = dtUsMaster.NewRow 'DataRow
                drnew("RName") = dtMaster.Rows(i)("RName")
                drnew("Type") = dtMaster.Rows(i)("Type")
                drnew("SubType") = dtMaster.Rows(i)("SubType")
                drnew("ProcessOn") = dtMaster.Rows(i)("ProcessOn")
                drnew("Freq") = dtMaster.Rows(i)("Freq")
                drnew("eAddr") = dtMaster.Rows(i)("eAddr")
                drnew("eBody") = dtMaster.Rows(i)("eBody")
                drnew("eSubject") = dtMaster.Rows(i)("eSubject")
                drnew("AutoRun") = dtMaster.Rows(i)("AutoRun")

                ' These columns have no source in the old table, so every copied row gets the same
                ' fixed values.
                drnew("Edition") = "US2004"
                drnew("QBDataFile") = ""
                drnew("EmailAtt") = 0

                ' The old single Action code becomes independent flags. For example, Action 4
                ' gives Print and Email True and Preview False. Fax, FTP and Web are False, with
                ' empty device and site text, in every branch. Codes outside 0 to 6 fall back to
                ' Preview only, the same as 0.
                Select Case dtMaster.Rows(i)("Action")
                    Case 0 'Preview
                        drnew("Preview") = True
                        drnew("Print") = False
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = False
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 1 'Print
                        drnew("Preview") = False
                        drnew("Print") = True
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = False
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 2 'Email
                        drnew("Preview") = False
                        drnew("Print") = False
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = True
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 3 'Preview & Print
                        drnew("Preview") = True
                        drnew("Print") = True
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = False
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 4 'Print & Email
                        drnew("Preview") = False
                        drnew("Print") = True
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = True
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 5 'Preview & Email
                        drnew("Preview") = True
                        drnew("Print") = False
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = True
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case 6 'All
                        drnew("Preview") = True
                        drnew("Print") = True
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = True
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                    Case Else
                        drnew("Preview") = True
                        drnew("Print") = False
                        drnew("Fax") = False
                        drnew("FaxDev") = ""
                        drnew("Email") = False
                        drnew("FTP") = False
                        drnew("FTPsite") = ""
                        drnew("Web") = False
                        drnew("Website") = ""
                End Select

                ' Adding marks the row as Added, which is what makes Update insert it.
                dtUsMaster.Rows.Add(drnew)
            Next

            'Now update
            OleDaUSMaster.Update(dtUsMaster)

        Catch ex As Exception
            ' Returning False here makes funConvertDb skip the Filters step; the Finally below
            ' still runs first.
            MessageBox.Show(ex.Message)
            Return False 'Bail out
        Finally
            ' Any of these may still be Nothing if an exception occurred before it was created,
            ' hence each check before Dispose.
            If Not OleDaMaster Is Nothing Then
                OleDaMaster.Dispose()
            End If
            If Not OleCbMaster Is Nothing Then
                OleCbMaster.Dispose()
            End If
            If Not dtMaster Is Nothing Then
                dtMaster.Dispose()
            End If
            If Not OleDaUSMaster Is Nothing Then
                OleDaUSMaster.Dispose()
            End If
            If Not OleCbUSMaster Is Nothing Then
                OleCbUSMaster.Dispose()
            End If
            If Not dtUsMaster Is Nothing Then
                dtUsMaster.Dispose()
            End If
        End Try

        ' Reached only when no exception occurred.
        Return True
    End Function


    ''' <summary>
    ''' Appends every row of the old Filters table to the new Filters table, copying RName, FilterNo
    ''' and FilterVal unchanged, with the same load, add and update pattern as funUpdateMaster.
    ''' </summary>
    Private Function funUpdateFilters() As Boolean
        Dim OleDaUSFilters As OleDbDataAdapter, _
            OleDaFilters As OleDbDataAdapter

        Dim OleCbUSFilters As OleDbCommandBuilder, _
            OleCbFilters As OleDbCommandBuilder

        Dim dtUsFilters As DataTable, _
            dtFilters As DataTable
        Try
            'new
            OleDaUSFilters = New OleDbDataAdapter("SELECT * FROM Filters", ConNew)
            OleCbUSFilters = New OleDbCommandBuilder(OleDaUSFilters)
            dtUsFilters = New DataTable
            OleDaUSFilters.Fill(dtUsFilters)

            'old
            OleDaFilters = New OleDbDataAdapter("SELECT * FROM Filters", conOld)
            OleCbFilters = New OleDbCommandBuilder(OleDaFilters)
            dtFilters = New DataTable
            OleDaFilters.Fill(dtFilters)

            Dim drnew As DataRow
            Dim i As Long
            ' Old rows are appended regardless of what the new table already holds, so running the
            ' conversion twice inserts each filter twice unless a table constraint rejects it.
            For i = 0 To dtFilters.Rows.Count - 1

                drnew = dtUsFilters.NewRow 'DataRow
                drnew("RName") = dtFilters.Rows(i)("RName")
                drnew("FilterNo") = dtFilters.Rows(i)("FilterNo")
                drnew("FilterVal") = dtFilters.Rows(i)("FilterVal")

                'Now add this new row
                dtUsFilters.Rows.Add(drnew)
            Next

            'Now update
            OleDaUSFilters.Update(dtUsFilters)

        Catch ex As Exception
            ' The error is shown to the user and False is returned to funConvertDb, which then
            ' reports failure.
            MessageBox.Show(ex.Message)
            Return False 'Bail out
        Finally
            If Not OleDaFilters Is Nothing Then
                OleDaFilters.Dispose()
            End If
            If Not OleCbFilters Is Nothing Then
                OleCbFilters.Dispose()
            End If
            If Not dtFilters Is Nothing Then
                dtFilters.Dispose()
            End If
            If Not OleDaUSFilters Is Nothing Then
                OleDaUSFilters.Dispose()
            End If
            If Not OleCbUSFilters Is Nothing Then
                OleCbUSFilters.Dispose()
            End If
            If Not dtUsFilters Is Nothing Then
                dtUsFilters.Dispose()
            End If
        End Try

        ' Reached only when the whole table was copied and updated without an exception.
        Return True
    End Function

End Class
