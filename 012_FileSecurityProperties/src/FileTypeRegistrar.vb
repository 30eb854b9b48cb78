' Stores a file extension, ProgId, description, content type, icon and shell verbs in one
' value-type field, then writes them as keys under HKEY_CLASSES_ROOT. The setters only store
' values. Register reads them back through the getters, so the extension and ProgId must be set
' before it is called. AddVerb fills two parallel lists of verbs and command lines. Unregister
' deletes the extension and ProgId trees.
Imports Microsoft.Win32
Imports System.Security

Public NotInheritable Class FileTypeRegistrar 'Shell Utility
    ''' <summary>
    ''' As a structure, this field has its own storage from the start, so the constructor can fill
    ''' the nested Shell lists without creating an instance first.
    ''' </summary>
    Private registration As RegistrationData = Nothing
    Public Sub New()
        ' Both lists start empty and stay paired by index. Register relies on this when it reads
        ' CommandLines(index) for Verbs(index).
        registration.Shell.Verbs = New ArrayList()
        registration.Shell.CommandLines = New ArrayList()
    End Sub 'New
    ''' <summary>
    ''' Either null is rejected before anything is added, so the two lists never differ in length. A
    ''' duplicate verb opens the same key again, so its later command line wins.
    ''' </summary>
    Public Sub AddVerb(ByVal verb As String, ByVal commandLine As String)
        If verb Is Nothing Then
            Throw New ArgumentNullException()
        End If
        If commandLine Is Nothing Then
            Throw New ArgumentNullException()
        End If
        registration.Shell.Verbs.Add(verb)
        registration.Shell.CommandLines.Add(commandLine)
    End Sub 'AddVerb
    Public Sub Register()
        ' Null is tested first, so a missing name raises ArgumentNullException. The test below
        ' raises ArgumentException only for a name that is present but empty.
        If GetExtension() Is Nothing OrElse GetProgId() Is Nothing Then
            Throw New ArgumentNullException()
        End If
        If GetExtension() = String.Empty OrElse GetProgId() = String.Empty Then
            Throw New ArgumentException()
        End If
        Try
            Dim key As RegistryKey = Registry.ClassesRoot.CreateSubKey(GetExtension())
            ' The extension key's default value names the ProgId, which links the extension to the
            ' ProgId key written next.
            key.SetValue(String.Empty, GetProgId())
            If GetContentType() IsNot Nothing AndAlso GetContentType() <> String.Empty Then
                key.SetValue(ResourceStrings.GetString(998327160), GetContentType())
            End If
            key.Close()
            key = Registry.ClassesRoot.CreateSubKey(GetProgId())
            key.SetValue(String.Empty, GetDescription())
            key.Close()
            ' A null icon path compares equal to String.Empty and skips this key.
            If GetIconPath() <> String.Empty Then
                key = Registry.ClassesRoot.CreateSubKey(GetProgId() + ResourceStrings.GetString(998327115))
                ' The icon index is appended as decimal text, so index 2 adds "2".
                key.SetValue(String.Empty, GetIconPath() + ResourceStrings.GetString(998327134) + GetIconIndex().ToString())
                key.Close()
            End If
            Dim index As Integer
            For index = 0 To registration.Shell.Verbs.Count - 1
                ' Each verb gets a key path built from the ProgId, a resource string and the verb
                ' name. A child key under it takes the paired command line as its default value.
                Dim verbKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(GetProgId() + ResourceStrings.GetString(998329510) + CStr(registration.Shell.Verbs(index)))
                key = verbKey.CreateSubKey(ResourceStrings.GetString(998329524))
                ' verbKey can be closed as soon as its child is open, because only the child
                ' receives a value.
                verbKey.Close()
                key.SetValue(String.Empty, registration.Shell.CommandLines(index))
                key.Close()
            Next
        Catch ex As Exception
            ' Any failure leaves the keys written before it in place. It surfaces as a bare
            ' SecurityException, without the original exception.
            Throw New System.Security.SecurityException()
        End Try
    End Sub 'Register
    Public Sub Unregister()
        Try
            ' Any exception is discarded, so if the extension tree cannot be deleted, deletion of
            ' the ProgId tree is not attempted.
            Registry.ClassesRoot.DeleteSubKeyTree(GetExtension())
            Registry.ClassesRoot.DeleteSubKeyTree(GetProgId())
        Catch ex As Exception
        End Try
    End Sub 'Unregister
    Public Function GetContentType() As String
        Return registration.ContentType
    End Function
    Public Sub SetContentType(ByVal value As String)
        registration.ContentType = value
    End Sub
    Public Function GetExtension() As String
        Return registration.Extension
    End Function
    Public Sub SetExtension(ByVal value As String)
        ' Only the first character is compared with the resource string before that string is
        ' prepended.
        If value.Substring(0, 1) <> ResourceStrings.GetString(998329474) Then
            value = ResourceStrings.GetString(998329474) + value
        End If
        registration.Extension = value
    End Sub
    Public Function GetDescription() As String
        Return registration.Description
    End Function
    Public Sub SetDescription(ByVal value As String)
        registration.Description = value
    End Sub
    Public Function GetIconIndex() As Short
        Return registration.IconIndex
    End Function
    Public Sub SetIconIndex(ByVal value As Short)
        registration.IconIndex = value
    End Sub
    Public Function GetIconPath() As String
        Return registration.IconPath
    End Function
    Public Sub SetIconPath(ByVal value As String)
        registration.IconPath = value
    End Sub
    Public Function GetProgId() As String
        Return registration.ProgId
    End Function
    Public Sub SetProgId(ByVal value As String)
        registration.ProgId = value
    End Sub
End Class
