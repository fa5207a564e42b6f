' Stand-in for the Windows Script Host's WScript.Shell object, which Daldeto makes with
' CreateObject("WScript.Shell"). There is no COM here: CreateObject finds this class by its ProgId.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")> _
Public Class WScriptShell

    ''' <summary>
    ''' The folder that the framework gives for the special folder of that name, such as
    ''' "MyDocuments" or "Startup", so that it agrees with Environment.GetFolderPath.
    ''' </summary>
    Public Function SpecialFolders(ByVal name As String) As String
        Return Environment.GetFolderPath(CType([Enum].Parse(GetType(Environment.SpecialFolder), name, True), Environment.SpecialFolder))
    End Function

    Public Function CreateShortcut(ByVal path As String) As Shortcut
        Return New Shortcut(path)
    End Function
End Class

''' <summary>
''' A shortcut file: Save writes its target and working folder at the path it was created for.
''' </summary>
Public Class Shortcut
    Private ReadOnly path As String
    Public Property TargetPath As String
    Public Property WorkingDirectory As String

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Sub Save()
        File.WriteAllLines(path, {TargetPath, WorkingDirectory})
    End Sub
End Class
