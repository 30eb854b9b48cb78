Imports System.Management
Imports Microsoft.Win32

''' <summary>
''' These values are looked up once, on first use of the module, and then shared program-wide.
''' </summary>
Friend Module TextConstants

    Public TextValue1 As String = StringLookup.GetString(604365378)
    Public TextValue2 As String = StringLookup.GetString(604365353)
    Public TextValue3 As String = StringLookup.GetString(604365545)
    Public TextValue4 As String = StringLookup.GetString(604365489)
    Public TextValue5 As String = StringLookup.GetString(604365692)
    Public TextValue6 As String = StringLookup.GetString(604365656)
    Public TextValue7 As String = StringLookup.GetString(604365617)
    Public EmptyText As String = String.Empty

End Module
