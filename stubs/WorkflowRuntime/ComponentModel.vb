' Stand-in for the host's workflow runtime, System.Workflow.ComponentModel (under Mono that assembly
' is an empty facade). It runs one activity in one execution context, and no more.
Namespace System.Workflow.ComponentModel

    Public Enum ActivityExecutionStatus
        Closed
    End Enum

    Public Class Activity
        Protected Friend Overridable Function Execute(ByVal executionContext As ActivityExecutionContext) As ActivityExecutionStatus
            Return ActivityExecutionStatus.Closed
        End Function
    End Class

    ''' <summary>
    ''' The run of one activity, with the tokens that the run knows by name.
    ''' </summary>
    Public Class ActivityExecutionContext
        Public ReadOnly Property Activity As Activity
        Public ReadOnly Property Tokens As New Dictionary(Of String, String)

        Public Sub New(ByVal activity As Activity)
            Me.Activity = activity
        End Sub

        Public Function ExecuteActivity() As ActivityExecutionStatus
            Return Activity.Execute(Me)
        End Function
    End Class
End Namespace
