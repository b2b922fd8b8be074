Imports System.Reflection
Imports GallaTor.Core

Public Class CoreTests

    <Fact>
    Public Sub CBUpdateExe_PorteLaDateDeConstructionEtLaVersion()
        Dim exe As Assembly = GetType(AssemblyBuildDateAttribute).Assembly
        Assert.Equal("CBUpdate.exe", Path.GetFileName(exe.Location))

        ' The stamp is taken when the build starts, shortly before the file is written.
        Dim construit As Date = exe.GetCustomAttribute(Of AssemblyBuildDateAttribute)().BuildDate
        Dim ecrit As Date = File.GetLastWriteTime(exe.Location)
        Assert.InRange(construit, ecrit.AddMinutes(-10), ecrit.AddSeconds(1))

        ' The SDK writes the project's Version, followed by "+" and the commit, as the
        ' informational version.
        Dim version As String = exe.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion.Split("+"c)(0)
        Assert.Equal(version, exe.GetCustomAttribute(Of AssemblySemVerAttribute)().SemVer)
    End Sub

    <Fact>
    Public Sub BuildDate_CompleteUneValeurTropCourteOuUnMoisIllisible()
        Assert.Equal(New Date(2026, 12, 18, 9, 0, 0), New AssemblyBuildDateAttribute("2026121809").BuildDate)
        Assert.Equal(New Date(2026, 1, 18, 9, 58, 0), New AssemblyBuildDateAttribute("2026xx18095800").BuildDate)
    End Sub

End Class
