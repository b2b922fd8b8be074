Imports System.Collections.Specialized
Imports System.Reflection
Imports GallaTor.Progs.CBUpdate

''' <summary>
''' Runs the program in a working folder of its own; the update window is only activated, and
''' the update only runs, when a window manager runs (see the README's test command).
''' </summary>
Public NotInheritable Class PrincipalTests
    Implements IDisposable

    Private ReadOnly _Travail As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _Reference As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _DossierInitial As String = Directory.GetCurrentDirectory()

    Public Sub New()
        Directory.CreateDirectory(Me._Travail)
        Directory.CreateDirectory(Me._Reference)
        Directory.SetCurrentDirectory(Me._Travail)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(Me._DossierInitial)
        Directory.Delete(Me._Travail, True)
        Directory.Delete(Me._Reference, True)
    End Sub

    ''' <summary>
    ''' Runs the action and closes the first message box that it opens, as a user pressing OK;
    ''' returns the box's title and text, or Nothing when none opened.
    ''' </summary>
    Private Shared Function FermerLaBoite(action As Action) As String()
        Dim lu As String() = Nothing
        Using minuterie As New Timer With {.Interval = 200}
            AddHandler minuterie.Tick,
                Sub()
                    For Each boite As Form In Application.OpenForms
                        ' Mono draws the box's text itself and keeps it in this field.
                        Dim texte As FieldInfo = boite.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If texte IsNot Nothing Then
                            lu = {boite.Text, CStr(texte.GetValue(boite))}
                            boite.Close()
                            Exit For
                        End If
                    Next
                End Sub
            minuterie.Start()
            action()
        End Using
        Return lu
    End Function

    <Fact>
    Public Sub Main_SansCfg_AnnonceAucuneMiseAJour()
        Assert.Equal({"Mise à Jour", "Aucune mise à jour disponible"}, FermerLaBoite(AddressOf Principal.Main))
    End Sub

    <Fact>
    Public Sub Main_CopieSupprimeEtRelanceLeProgramme()
        Directory.CreateDirectory(Path.Combine(Me._Reference, "sous"))
        File.WriteAllText(Path.Combine(Me._Reference, "sous", "neuf.txt"), "neuf")
        File.WriteAllText(Path.Combine(Me._Reference, "avec espace.txt"), "nouveau")
        File.WriteAllText(Path.Combine(Me._Reference, "CBUpdate.exe"), "reference")
        File.WriteAllText(Path.Combine(Me._Travail, "avec espace.txt"), "ancien")
        File.WriteAllText(Path.Combine(Me._Travail, "ancien.txt"), "ancien")
        Directory.CreateDirectory(Path.Combine(Me._Travail, "vide"))
        File.WriteAllText(Path.Combine(Me._Travail, "relance.sh"), "#!/bin/sh" & vbLf & "touch ""$(dirname ""$0"")/relance""" & vbLf)
        Process.Start("chmod", "+x relance.sh").WaitForExit()
        File.WriteAllText("CBUpdate.cfg", "/D:" & Me._Reference & " /A:relance.sh /M:\sous\neuf.txt;\avec¤espace.txt;\CBUpdate.exe /S:\ancien.txt")

        Assert.Null(FermerLaBoite(AddressOf Principal.Main))

        Assert.Equal("neuf", File.ReadAllText(Path.Combine(Me._Travail, "sous", "neuf.txt")))
        Assert.Equal("nouveau", File.ReadAllText(Path.Combine(Me._Travail, "avec espace.txt")))
        Assert.False(File.Exists(Path.Combine(Me._Travail, "CBUpdate.exe")))
        Assert.False(File.Exists(Path.Combine(Me._Travail, "ancien.txt")))
        Assert.False(Directory.Exists(Path.Combine(Me._Travail, "vide")))
        Assert.False(File.Exists(Path.Combine(Me._Travail, "CBUpdate.cfg")))
        ' The restarted program runs on its own; wait for its mark.
        Dim limite As Date = Date.Now.AddSeconds(10)
        Do Until File.Exists(Path.Combine(Me._Travail, "relance")) OrElse Date.Now > limite
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(Path.Combine(Me._Travail, "relance")))
    End Sub

    <Fact>
    Public Sub Main_SansProgrammeARelancer_AnnonceLaFin()
        ' The copied file keeps the working folder, which would be removed once empty.
        File.WriteAllText(Path.Combine(Me._Reference, "a.txt"), "a")
        File.WriteAllText("CBUpdate.cfg", "/D:" & Me._Reference & " /A:absent.exe /M:\a.txt")

        Assert.Equal({"Mise à jour", "La mise à jour est effectuée"}, FermerLaBoite(AddressOf Principal.Main))
    End Sub

    <Fact>
    Public Sub Main_FichierDeReferenceAbsent_ArreteLaMiseAJour()
        File.WriteAllText("CBUpdate.cfg", "/D:" & Me._Reference & " /M:\absent.txt")

        ' Mono writes the unhandled error and ends the program, without the box that ends an update.
        Assert.Null(FermerLaBoite(AddressOf Principal.Main))
    End Sub

    <Fact>
    Public Sub Annuler_FermeLaFenetreAvantLaMiseAJour()
        File.WriteAllText(Path.Combine(Me._Reference, "a.txt"), "a")
        Using app As New UpdateForm("absent.exe", New DirectoryInfo(Me._Reference), New StringCollection From {"\a.txt"}, New StringCollection)
            ' The form is shown before the window manager activates it.
            AddHandler app.VisibleChanged, Sub() app.btnAnnuler.PerformClick()
            Assert.Null(FermerLaBoite(Sub() Application.Run(app)))
        End Using

        Assert.False(File.Exists(Path.Combine(Me._Travail, "a.txt")))
    End Sub

End Class
