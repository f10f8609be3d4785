''' <summary>
''' One condition row: a condition text such as "Value equals", and the value it compares with.
''' </summary>
Public Class Condition

    Public Property ConditionText As String
    Public Property ValueText As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal conditionText As String, ByVal valueText As String)
        Me.ConditionText = conditionText
        Me.ValueText = valueText
    End Sub

End Class
