Option Strict On
Option Explicit On
Option Infer Off

Imports System.Resources
Imports Microsoft.Win32
Imports System.Windows.Forms.Keys
Imports System.Security.Permissions

Public NotInheritable Class MainForm

    Private stateFlag As Boolean
    Private versionInfo As FileVersionInfo
    Private manager As StartupManager

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the designer-created controls already exist.
        InitializeForm()
    End Sub

End Class
