' Stand-in for the Windows shell's "Shell.Application" COM object, which this machine lacks.
' ProjectSetting.IsInstalledApplication asks it for the installed-programs folder and reads the
' Name of each item. Here the installed programs are the subfolders of the folder that the
' environment variable PRJMNG_PROGRAMS names: one item per subfolder, named after it; without
' that folder there are no items. CreateObject finds this class by its ProgId when the DLL lies
' beside PrjMng.exe.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Shell.Application")>
Public Class ShellApplication

    ''' <summary>The shell folder for a path; every path names the installed-programs folder here.</summary>
    Public Function [Namespace](ByVal folder As Object) As ShellFolder
        Return New ShellFolder(Environment.GetEnvironmentVariable("PRJMNG_PROGRAMS"))
    End Function

End Class

Public Class ShellFolder

    Private ReadOnly Dir As String

    Public Sub New(ByVal dir As String)
        Me.Dir = dir
    End Sub

    Public Function Items() As List(Of ShellFolderItem)
        Dim result As New List(Of ShellFolderItem)
        If Not String.IsNullOrEmpty(Dir) AndAlso Directory.Exists(Dir) Then
            For Each subDir As String In Directory.GetDirectories(Dir)
                result.Add(New ShellFolderItem(Path.GetFileName(subDir)))
            Next
        End If
        Return result
    End Function

End Class

Public Class ShellFolderItem

    Public ReadOnly Property Name As String

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

End Class
