' Shares state between the forms and supplies small UI and file helpers. Module fields carry the
' base path, the chosen file or folder paths and the entered password from one form to the next.
' The helpers read the Caps Lock toggle through the Win32 keyboard state, paint a gradient into a
' control's background image, and style password boxes. FileScanner lists every file beneath a
' folder.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Friend Module AppState

    Public BasePath As String
    Public FilePaths As String()
    Public Password As String

    Private Declare Ansi Function GetKeyboardState Lib "user32" (ByRef pbKeyState As Byte) As Integer

    Public Function IsCapsLockOn() As Boolean
        ' GetKeyboardState fills 256 bytes, one per virtual key. Passing the first element ByRef
        ' hands it the start of the array.
        Dim keyState(255) As Byte
        GetKeyboardState(keyState(0))
        ' Index 20 is the Caps Lock virtual key; its low bit is the toggle state.
        Return (keyState(20) And 1) <> 0
    End Function

    Public Sub ApplyGradientBackground(ByVal ctrl As Control, ByVal startColor As Color, ByVal endColor As Color)
        Dim area As Rectangle
        Dim image As Bitmap
        Dim brush As LinearGradientBrush
        Dim gfx As Graphics
        area = New Rectangle(0, 0, ctrl.Width, ctrl.Height)
        ' The bitmap is sized to the control as it is at this call.
        image = New Bitmap(area.Width, area.Height, PixelFormat.Format24bppRgb)
        ' An angle of 0 runs the gradient from left to right.
        brush = New LinearGradientBrush(area, startColor, endColor, 0.0!, True)
        gfx = Graphics.FromImage(image)
        gfx.FillRectangle(brush, area)
        ' Graphics and brush are released here. The bitmap stays alive as the control's
        ' background.
        gfx.Dispose()
        brush.Dispose()
        ctrl.BackgroundImage = image
    End Sub

    Public Sub StylePasswordBox(ByVal box As TextBox)
        box.Font = New Font("", 7.8!, FontStyle.Bold, GraphicsUnit.Point)
        box.ForeColor = Color.Green
        box.PasswordChar = "l"c
    End Sub

    Public NotInheritable Class FileScanner

        Private stchoice As String
        Private stFilter As String
        Public Files As String()
        Private iCount As Integer

        ''' <summary>
        ''' Fills Files with every file under the folder, subfolders included; an unreadable folder
        ''' throws to the caller.
        ''' </summary>
        Public Sub Search(ByVal path As String)
            stchoice = path
            stFilter = "*.*"
            ' AllDirectories includes every subfolder, and Files is replaced on each call.
            Files = IO.Directory.GetFiles(stchoice, stFilter, IO.SearchOption.AllDirectories)
            iCount = Files.Length
        End Sub

    End Class

End Module
