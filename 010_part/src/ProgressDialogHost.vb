Imports VBProgressDialog
Imports System.Runtime.InteropServices

Partial Public NotInheritable Class ProgressDialogHost
    Implements IDisposable

#Region " Private Props "
    Private _title As String
    Private _text As String = String.Empty
    Private _line As String = String.Empty
    Private _cancelMessage As String = String.Empty
    Private _mainInstruction As String
    Private _maximum As Decimal = Decimal.MaxValue
    Private _showFlags As ProgressAnimation = 165
    Private _minimalMode As Boolean = True
    ''' <summary>
    ''' A nonzero value is a module handle from LoadLibrary, which Dispose passes to FreeLibrary.
    ''' </summary>
    Private _libraryHandle As Integer
    Private _dialog As IProgressDialog
#End Region

#Region " Methods "
    ''' <summary>
    ''' Creates the COM progress dialog, then sets its title, text and cancel message from decoded
    ''' strings through SetTitle, SetText and SetCancelMessage.
    ''' </summary>
    Public Sub New()
        _dialog = New ProgressDialogClass
        SetTitle(StringDecoder.pr(-434024839))
        SetText(StringDecoder.pr(-434028157))
        SetCancelMessage(StringDecoder.pr(-434028140))
    End Sub
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

    ''' <summary>
    ''' Frees any loaded library first, then stops the dialog; ReleaseComObject sits in Finally so
    ''' the COM reference is released even if StopProgressDialog throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Me._libraryHandle <> 0 Then
            FreeLibrary(Me._libraryHandle)
        End If
        If Not (Me._dialog Is Nothing) Then
            Try
                Me._dialog.StopProgressDialog()
            Finally
                If Marshal.IsComObject(Me._dialog) Then Marshal.ReleaseComObject(Me._dialog)
            End Try
        End If
    End Sub

#End Region

End Class
