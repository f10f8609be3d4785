' Stand-in for the workflow host's SDK, server side (Laserfiche.Custom.Activities and
' Laserfiche.Connection): the base class of a step that works on a repository, its connection, and
' the calls that a step makes on its execution context.
Imports System.Runtime.CompilerServices
Imports System.Workflow.ComponentModel
Imports Laserfiche.Connection
Imports LFSO90Lib

Namespace Laserfiche.Connection
    ''' <summary>
    ''' Points a step at its repository: here, the repository file on this machine.
    ''' </summary>
    Public Class ConnectionProfile
        Public ReadOnly Property RepositoryFile As String

        Public Sub New(ByVal repositoryFile As String)
            Me.RepositoryFile = repositoryFile
        End Sub
    End Class
End Namespace

Namespace Laserfiche.Custom.Activities

    Public Class CustomProfileActivity
        Inherits Activity

        Public Property ConnectionProfile As ConnectionProfile

        ''' <summary>
        ''' The messages that the step tracked, in order, where the host shows them.
        ''' </summary>
        Public ReadOnly Property TrackedMessages As New List(Of String)

        Protected Sub TrackInformation(ByVal message As String)
            TrackedMessages.Add("Information: " & message)
        End Sub

        Protected Sub TrackError(ByVal message As String)
            TrackedMessages.Add("Error: " & message)
        End Sub
    End Class

    Public Class ConnectionWrapper
        Implements IDisposable

        Public Property Database As ILFDatabase

        Public Shared Function CreateConnection90(ByVal profile As ConnectionProfile) As ConnectionWrapper
            Return New ConnectionWrapper With {.Database = New LFDatabase(profile.RepositoryFile)}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Database = Nothing
        End Sub
    End Class

    Public Module ActivityExecutionContextExtensions
        ''' <summary>
        ''' Connects to the repository of the running step's profile.
        ''' </summary>
        <Extension()>
        Public Function OpenConnection90(ByVal context As ActivityExecutionContext) As ConnectionWrapper
            Return ConnectionWrapper.CreateConnection90(DirectCast(context.Activity, CustomProfileActivity).ConnectionProfile)
        End Function

        ''' <summary>
        ''' Replaces each %(name) token that the run knows with its value; others stay as written.
        ''' </summary>
        <Extension()>
        Public Function ResolveTokensInText(ByVal context As ActivityExecutionContext, ByVal text As String) As String
            For Each token As KeyValuePair(Of String, String) In context.Tokens
                text = text.Replace("%(" & token.Key & ")", token.Value)
            Next
            Return text
        End Function
    End Module
End Namespace
