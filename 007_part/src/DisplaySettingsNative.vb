' Declares the user32 calls that list and change display modes, plus the DEVMODE layout they fill
' or read. The module also holds shared state for its code: two flags, a registry key, WMI objects
' and a service controller.
Imports System.Drawing.Printing
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.ServiceProcess
Imports ServiceControllerExtended

Friend Module DisplaySettingsNative

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private interrogated As Boolean = False
    Private supported As Boolean = False

    Private myKey As Microsoft.Win32.RegistryKey
    Private myWMI As ManagementObject
    Private RestartService As ServiceControllerEx
    Private searchWMI As ManagementObjectSearcher

#Region " Prototypes for API functions "
    ''' <summary>
    ''' The Ansi alias matches the fixed 32-character ANSI string fields in DeviceMode. The
    ''' structure is passed ByRef so the API fills the caller's copy. It returns zero once iModeNum
    ''' is past the last mode.
    ''' </summary>
    Declare Ansi Function EnumDisplaySettings Lib "user32.dll" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DeviceMode) As Integer
    ''' <summary>
    ''' The call reads the structure, and dwflags selects how the change is applied. It returns a
    ''' DISP_CHANGE code, where zero means success.
    ''' </summary>
    Declare Ansi Function ChangeDisplaySettings Lib "user32.dll" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DeviceMode, ByVal dwflags As Integer) As Integer
#End Region

#Region " DEVMODE structure "
    ''' <summary>
    ''' Field order and sizes must mirror the Win32 DEVMODE exactly, because moving or resizing one
    ''' field shifts every later offset.
    ''' </summary>
    Public Structure DeviceMode
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32), VBFixedString(32)> _
        Dim DeviceName As String
        Dim SpecVersion As Short
        Dim DriverVersion As Short
        ''' <summary>
        ''' The API expects this field to hold the structure's marshaled size before a call.
        ''' </summary>
        Dim StructSize As Short
        Dim DriverExtraBytes As Short
        ''' <summary>
        ''' These bits tell ChangeDisplaySettings which fields hold valid values.
        ''' </summary>
        Dim FieldFlags As Integer
        ''' <summary>
        ''' These printer fields go unused for displays but keep the later fields at the right
        ''' offsets.
        ''' </summary>
        Dim Orientation As Short
        Dim PaperSize As Short
        Dim PaperLength As Short
        Dim PaperWidth As Short
        Dim Scale As Short
        Dim CopyCount As Short
        Dim DefaultSource As Short
        Dim PrintQuality As Short
        Dim ColorMode As Short
        Dim Duplex As Short
        Dim YResolution As Short
        Dim TrueTypeOption As Short
        Dim Collate As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32), VBFixedString(32)> _
        Dim FormName As String
        Dim LogPixels As Short
        Dim BitsPerPixel As Short
        Dim PelsWidth As Integer
        Dim PelsHeight As Integer
        Dim DisplayFlags As Integer
        Dim DisplayFrequency As Integer
        Dim ICMMethod As Integer
        Dim ICMIntent As Integer
        Dim MediaType As Integer
        Dim DitherType As Integer
        Dim Reserved1 As Integer
        Dim Reserved2 As Integer
        Dim PanningWidth As Integer
        Dim PanningHeight As Integer
    End Structure

#End Region

End Module
