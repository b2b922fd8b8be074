Option Explicit On
Option Infer Off
Option Strict On

Imports System

Namespace Core
<AttributeUsage(AttributeTargets.Assembly, AllowMultiple:=False)>
Public NotInheritable Class AssemblyBuildDateAttribute
    Inherits Attribute

    Private ReadOnly _BuildDateTime As String

    Public Sub New()
        Me.New(String.Empty)
    End Sub

    Public Sub New(buildDateTime As String)
        Me._BuildDateTime = buildDateTime
    End Sub

    ''' <summary>
    ''' Expects yyyyMMddHHmmss, at least 14 characters: year at 0-3, then month, day, hour, minute
    ''' and second in two-digit pairs.
    ''' </summary>
    Public ReadOnly Property BuildDate() As Date
        Get
            Dim Year As Integer = 0
            Dim Month As Integer = 0
            Dim Day As Integer = 0
            Dim Hour As Integer = 0
            Dim Minute As Integer = 0
            Dim Second As Integer = 0

            ' A shorter string, including the empty default, is padded with spaces that fail to parse.
            Dim Texte As String = _BuildDateTime.PadRight(14)
            If Not Integer.TryParse(Texte.Substring(0, 4), Year) Then
                Year = 1
            End If
            If Not Integer.TryParse(Texte.Substring(4, 2), Month) Then
                Month = 1
            End If
            If Not Integer.TryParse(Texte.Substring(6, 2), Day) Then
                Day = 1
            End If
            If Not Integer.TryParse(Texte.Substring(8, 2), Hour) Then
                Hour = 0
            End If
            If Not Integer.TryParse(Texte.Substring(10, 2), Minute) Then
                Minute = 0
            End If
            If Not Integer.TryParse(Texte.Substring(12, 2), Second) Then
                Second = 0
            End If

            ' A part that fails to parse becomes 0, or 1 for the year, month and day, which cannot be
            ' 0; an out-of-range part, such as month 13, makes this constructor throw.
            Return New Date(Year, Month, Day, Hour, Minute, Second)
        End Get
    End Property
End Class
End Namespace
