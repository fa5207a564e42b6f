Public Class Form6
    Private Declare Function SetFileAttributes Lib "kernel32" Alias "SetFileAttributesA" (ByVal lpFileName As String, ByVal dwFileAttributes As Integer) As Integer
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stop Form1's timer so it cannot fire behind this notice.
        Form1.Timer1.Enabled = False
        Dim dependencies As String
        Dim folder As Object
        Dim shell As Object
        shell = CreateObject("Wscript.Shell")
        folder = shell.SpecialFolders("MyDocuments")
        dependencies = folder & "\MPSexp.dll"
        ' The attribute flags make Dir also match the hidden system marker, so it is created only
        ' on the first expiry.
        If Dir(dependencies, FileAttribute.Hidden + FileAttribute.System) = "" Then
            ' Dispose closes the new file's handle before its attributes are changed.
            System.IO.File.Create(dependencies).Dispose()
            SetFileAttributes(dependencies, System.IO.FileAttributes.Hidden + System.IO.FileAttributes.System)
        End If
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.product-home.example")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Application.Exit()
    End Sub
    Private Sub Form6_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub
End Class
