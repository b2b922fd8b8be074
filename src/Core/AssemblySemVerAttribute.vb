' Assembly-level attribute holding one version string, stored as given and returned unchanged by
' SemVer; the parameterless constructor stores an empty string.
Option Explicit On
Option Infer Off
Option Strict On

Imports System

Namespace Core
<AttributeUsage(AttributeTargets.Assembly, AllowMultiple:=False)>
Public NotInheritable Class AssemblySemVerAttribute
    Inherits Attribute

    Private _SemVer As String

    Public Sub New()
        Me.New(String.Empty)
    End Sub

    Public Sub New(semVer As String)
        Me._SemVer = semVer
    End Sub

    Public ReadOnly Property SemVer() As String
        Get
            Return _SemVer
        End Get
    End Property
End Class
End Namespace
