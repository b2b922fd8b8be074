' Starts the updater from a space-separated argument string stored in a CBUpdate.cfg file in the
' current directory. The file is read and then deleted. Its /D:, /A:, /M: and /S: tokens are
' parsed into a target directory, a name and two string lists. These values are passed to
' UpdateForm, which runs as the main window. If the file is absent, an error box is shown and
' nothing else runs.
Imports System.IO

Namespace Progs.CBUpdate
Module Principal

    ''' <summary>
    ''' The main entry point for the application
    ''' </summary>
    <STAThread>
    Public Sub Main()

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim fi As System.IO.FileInfo
        fi = New System.IO.FileInfo(System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "CBUpdate.cfg"))
        fi.Refresh()

        If Not fi.Exists Then
            MessageBox.Show(My.Resources.GallaTor_Progs_CBUpdate.Main_NoUpdateFound_Message, _
                            My.Resources.GallaTor_Progs_CBUpdate.Main_NoUpdateFound_Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim contenu As String
        Using fr As New StreamReader(fi.FullName)
            contenu = fr.ReadToEnd
        End Using

        ' Deleting the file after reading means a later start without a new cfg file stops at the
        ' missing-file message.
        fi.Refresh()
        If fi.Exists Then fi.Delete()

        ' Spaces separate tokens, so spaces inside a value are written as ¤ and restored by each
        ' Replace below; for example /D:C:\My¤App becomes C:\My App.
        Dim args As String() = contenu.Split(" "c)

        ' Split always returns at least one element, so this holds even for an empty file, and the
        ' form then opens with no target and an empty name.
        If args.Any Then

            Dim liste As New Specialized.StringCollection
            Dim ignore As New Specialized.StringCollection
            Dim target As DirectoryInfo = Nothing
            Dim nom As String = String.Empty

            For Each arg As String In args

                ' Tokens matching no prefix are skipped; a repeated /D: or /A: keeps its last
                ' value, while /M: and /S: keep appending.
                If arg.StartsWith("/D:", System.StringComparison.OrdinalIgnoreCase) Then
                    target = New DirectoryInfo(arg.Substring(3).Replace("¤"c, " "c))
                End If

                If arg.StartsWith("/A:", System.StringComparison.OrdinalIgnoreCase) Then
                    nom = arg.Substring(3).Replace("¤"c, " "c)
                End If

                If arg.StartsWith("/M:", System.StringComparison.OrdinalIgnoreCase) Then

                    ' Items are semicolon-separated, and an empty item, such as one left by a
                    ' trailing semicolon, is still added.
                    Dim str = arg.Substring(3).Split(";"c)
                    For Each S As String In str
                        liste.Add(S.Replace("¤"c, " "c))
                    Next

                End If

                If arg.StartsWith("/S:", System.StringComparison.OrdinalIgnoreCase) Then

                    Dim str = arg.Substring(3).Split(";"c)
                    For Each S As String In str
                        ignore.Add(S.Replace("¤"c, " "c))
                    Next

                End If

            Next

            Using app As New UpdateForm(nom, target, liste, ignore)
                Application.Run(app)
            End Using

        End If

    End Sub

End Module
End Namespace
