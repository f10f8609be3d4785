''' <summary>
''' The settings of one step: the list field, what to remove from it, and whether the designer found
''' them complete. The proxy and the activity hold them serialized by ObjectSerializer.
''' </summary>
Public Class ActivityProperties

    Public Enum DeletePagesMode
        AllItems
        SelectedItems
    End Enum

    Public Property TemplateField As String

    ''' <summary>
    ''' A new step removes selected values, as the designer's radio buttons start.
    ''' </summary>
    Public Property Mode As DeletePagesMode = DeletePagesMode.SelectedItems

    ''' <summary>
    ''' The any/all rule, one of the four texts of ValueSelectionDialog's menu.
    ''' </summary>
    Public Property Condition As String = "if any of these conditions are true"

    Public Property Conditions As New List(Of Condition)

    Public Property Validated As Boolean

End Class
