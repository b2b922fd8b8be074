' Deletes empty folders bottom-up, including the folder passed in: a folder goes once its
' subfolders are gone and it holds no files, so a folder with files keeps itself and every
' ancestor. RemoveEmptyDirectories checks its argument and hands off to TryRemoveEmptyDirectory,
' which recurses and reports whether a folder is gone.
Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.IO

Namespace Common
Public Module Extensions

    <System.Runtime.CompilerServices.Extension()>
    Public Sub RemoveEmptyDirectories(dir As System.IO.DirectoryInfo)
        If dir Is Nothing Then
            Throw New ArgumentNullException("dir")
        End If

        TryRemoveEmptyDirectory(dir)
    End Sub

    Private Function TryRemoveEmptyDirectory(dir As System.IO.DirectoryInfo) As Boolean
        ' A folder that does not exist counts as removed.
        If Not Directory.Exists(dir.FullName) Then Return True
        Dim subdirs As String()
        subdirs = Directory.GetDirectories(dir.FullName)
        If subdirs.Length = 0 Then
            If Directory.GetFiles(dir.FullName, "*.*", SearchOption.TopDirectoryOnly).Length = 0 Then
                Directory.Delete(dir.FullName)
                Return True
            Else
                Return False
            End If
        Else
            Do
                subdirs = Directory.GetDirectories(dir.FullName)
                Dim subdir As String
                For Each subdir In subdirs
                    ' A success restarts the scan with a fresh listing; the loop ends when a pass
                    ' removes nothing.
                    If TryRemoveEmptyDirectory(New DirectoryInfo(subdir)) Then GoTo ContinueLoop
                Next subdir
                Exit Do
ContinueLoop:
            Loop
            ' A folder emptied of its subfolders goes too, unless it holds files.
            If subdirs.Length = 0 Then Return TryRemoveEmptyDirectory(dir)
            Return False
        End If
    End Function
End Module
End Namespace
