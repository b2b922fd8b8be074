' Checks that removing empty directories deletes nested empty folders and those left empty once
' their subfolders go, keeps folders holding files and the root itself, and rejects Nothing.
Imports GallaTor.Common

Public Class ExtensionsTests

    <Fact>
    Public Sub RemoveEmptyDirectories_SupprimeLesDossiersVidesSeulement()
        ' A random name under the temporary folder keeps this run apart from other runs.
        Dim racine As New DirectoryInfo(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Directory.CreateDirectory(Path.Combine(racine.FullName, "parent", "vide"))
        Directory.CreateDirectory(Path.Combine(racine.FullName, "plein"))
        File.WriteAllText(Path.Combine(racine.FullName, "plein", "fichier.txt"), "x")
        Try
            racine.RemoveEmptyDirectories()

            ' A nested empty folder goes.
            Assert.False(Directory.Exists(Path.Combine(racine.FullName, "parent", "vide")))
            ' A folder holding a file stays.
            Assert.True(File.Exists(Path.Combine(racine.FullName, "plein", "fichier.txt")))
            ' A folder emptied of its subfolders goes too.
            Assert.False(Directory.Exists(Path.Combine(racine.FullName, "parent")))
            Assert.True(Directory.Exists(racine.FullName))
        Finally
            ' Recursive deletion in Finally removes the tree even when an assertion fails.
            racine.Delete(True)
        End Try

        ' The shared-method call form passes Nothing straight to the extension's argument check.
        Assert.Throws(Of ArgumentNullException)(Sub() Extensions.RemoveEmptyDirectories(Nothing))
    End Sub

End Class
