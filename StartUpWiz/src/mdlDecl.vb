' Application-wide enums, constants and globals shared across modules. These include the country,
' the supported QuickBooks version, and the OLE DB provider and connection.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Microsoft.Win32

Public Module mdlDecl

    Public Enum QBConnecitonMode As Integer
        SingleUser
        MultiUser
        DontCare
    End Enum
    Public Enum RAOverwriteRule As Integer
        WithNewID
        Ignore
        Overwrite
    End Enum
    Public Const cstrNone As String = "None"
    Public Const cstrMissingData As String = "Missing Data"
    Public g_strCountry As String
    ''' <summary>
    ''' Supported version 3.0, held alongside the g_intMajorVer/g_intMinorVer globals.
    ''' </summary>
    Public Const intMajorVerSupported As Short = 3
    Public Const intMinorVerSupported As Short = 0


    '<<<<<<<<<<<  QB  related Decl >>>>>>>>>>>>>>>>>>
    Public g_intMajorVer As Short
    Public g_intMinorVer As Short

    '<<<<<<<<<<<<<<<<<<<<   Connection related  >>>>>>>>>>>>>>>>>>>>
    Public g_Provider As String
    ''' <summary>
    ''' A single shared connection object. Every module reaches it through this global.
    ''' </summary>
    Public g_cnRA As Data.OleDb.OleDbConnection

End Module
