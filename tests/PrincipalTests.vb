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

End Class
