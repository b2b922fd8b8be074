' Updates the working directory from a reference folder once the form is first activated: each
' listed file is copied over, each file marked for removal is deleted, and folders left empty are
' removed. MiseAJour sets the counters _Total and _CurFile that MajFichier reads for the global
' progress bar. Afterwards the named program is started if it exists there, otherwise a completion
' message is shown, and the form closes.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports GallaTor.Common

Namespace Progs.CBUpdate
Friend NotInheritable Class UpdateForm

    Private ReadOnly _ReferenceDir As DirectoryInfo
    Private ReadOnly _FichiersACharger As Collections.Specialized.StringCollection
    Private ReadOnly _FichiersASupprimer As Collections.Specialized.StringCollection
    Private _CurFile As Integer
    Private _Total As Integer
    Private ReadOnly _CurrentDir As DirectoryInfo
    Private _Activated As Boolean

    Private ReadOnly _ProgExe As String

    Public Sub New(ByVal progExe As String, ByVal referenceDir As DirectoryInfo, ByVal fichierACharger As Collections.Specialized.StringCollection, ByVal fichierASupprimer As Collections.Specialized.StringCollection)
        InitializeComponent()
        Me._ProgExe = progExe
        Me._ReferenceDir = referenceDir
        Me._FichiersACharger = fichierACharger
        Me._FichiersASupprimer = fichierASupprimer
        ' Read once here, so every target path and the empty-folder cleanup use the directory that
        ' was current when the form was built.
        Me._CurrentDir = New DirectoryInfo(Directory.GetCurrentDirectory())
    End Sub

    Private Sub fUpdate_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Activated fires again whenever the form regains focus, for example after the message box
        ' closes, so the flag keeps the update from running twice.
        If Me._Activated Then Return
        Me._Activated = True
        MiseAJour()
    End Sub

    Private Sub MiseAJour()
        ' For 3 copies and 2 deletions the maximum is 5, and _CurFile counts 1 to 5, so the bar is
        ' full after the last entry.
        Me._Total = Me._FichiersACharger.Count + Me._FichiersASupprimer.Count
        Me._CurFile = 0
        Me.pgrAvancementGlobal.Maximum = Me._Total
        ' The file bar has three states: 0 before, 1 while working, 2 when done.
        Me.pgrAvancementFichier.Maximum = 2

        Dim Fichier As String

        For Each Fichier In Me._FichiersACharger
            Me._CurFile += 1
            MajFichier(Fichier, FileAction.Chargement)
        Next
        For Each Fichier In Me._FichiersASupprimer
            Me._CurFile += 1
            MajFichier(Fichier, FileAction.Suppression)
        Next

        ' Suppression des répertoires vides
        Me._CurrentDir.RemoveEmptyDirectories()

        ' Path.Combine returns _ProgExe unchanged when it is absolute.
        If String.IsNullOrEmpty(Me._ProgExe) OrElse Not File.Exists(Path.Combine(Me._CurrentDir.FullName, Me._ProgExe)) Then
            MessageBox.Show(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MiseAJour_UpdateFinished_Message, My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MiseAJour_UpdateFinished_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Process.Start(Me._ProgExe)
        End If

        Close()
    End Sub

    Private Enum FileAction
        NonDefini
        Chargement
        Suppression
    End Enum

    Private Sub MajFichier(ByVal fileName As String, ByVal action As FileAction)

        ' Entries are relative paths beginning with a separator; this exact match is skipped,
        ' though its count still advanced _CurFile.
        If fileName = "\CBUpdate.exe" Then Return

        lblAvancementGlobal.Text = FormatString(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MajFichier_Global, Me._ProgExe, Me._CurFile, Me._Total)
        pgrAvancementGlobal.Value = Me._CurFile
        pgrAvancementFichier.Value = 0

        ' An IOException, such as a locked file, is retried every second without limit. A missing
        ' file or folder, like any other exception, leaves the loop.
        Do
            Try
                Select Case action
                    Case FileAction.Chargement
                        lblAvancementFichier.Text = FormatString(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MajFichier_Copie, fileName)
                        pgrAvancementFichier.Value = 1

                        ' Paths are joined by plain concatenation, so with current directory
                        ' D:\App the entry \bin\a.dll becomes D:\App\bin\a.dll.
                        Dim Cible As New FileInfo(Me._CurrentDir.FullName & fileName)
                        If Not Cible.Directory.Exists Then
                            Directory.CreateDirectory(Cible.Directory.FullName)
                        End If

                        File.Copy(Me._ReferenceDir.FullName & fileName, Me._CurrentDir.FullName & fileName, True)
                        pgrAvancementFichier.Value = 2
                    Case FileAction.Suppression
                        lblAvancementFichier.Text = FormatString(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MajFichier_Suppression, fileName)
                        pgrAvancementFichier.Value = 1

                        If File.Exists(Me._CurrentDir.FullName & fileName) Then File.Delete(Me._CurrentDir.FullName & fileName)
                        pgrAvancementFichier.Value = 2
                    Case FileAction.NonDefini
                        Throw New InvalidOperationException(FormatString(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MajFichier_InvalidOperationException, action))
                    Case Else
                        Throw New InvalidOperationException(FormatString(My.Resources.GallaTor_Progs_CBUpdate.fUpdate_MajFichier_InvalidOperationException, action))
                End Select

                ' Reached only when the action completes; after a retried IOException the whole
                ' case runs again, resetting the file bar to 1.
                Exit Do
            Catch ex As IOException When Not TypeOf ex Is FileNotFoundException AndAlso Not TypeOf ex Is DirectoryNotFoundException
                Thread.Sleep(1000)
            End Try
        Loop
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnnuler.Click
        Close()
    End Sub

    Private Shared Function FormatString(ByVal t As String, ByVal ParamArray args() As Object) As String
        If String.IsNullOrEmpty(t) Then Return String.Empty
        ' Resource texts hold a literal backslash-n pair, which VB strings do not interpret, so it
        ' is turned into a real line break here.
        Return String.Format(CultureInfo.CurrentCulture, t, args).Replace("\n", Environment.NewLine)
    End Function
End Class
End Namespace
