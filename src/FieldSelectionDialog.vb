''' <summary>
''' Lists the list fields of the repository. Callers set Database before showing the form, and read
''' ListField back after OK.
''' </summary>
Public Class FieldSelectionDialog

    Public Database As LFSO90Lib.ILFDatabase
    Public ListField As String

    Private Sub FieldSelectionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each field As LFSO90Lib.LFTemplateField In Database.TemplateFields
            If field.FieldType = "List" Then
                uiFieldsListBox.Items.Add(field.Name)
            End If
        Next
    End Sub

    Private Sub uiFieldsListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFieldsListBox.SelectedIndexChanged
        ' OK needs a field; it stays disabled until one is picked.
        uiOkButton.Enabled = (uiFieldsListBox.SelectedItem IsNot Nothing)
    End Sub

    Private Sub uiOkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOkButton.Click
        ListField = uiFieldsListBox.SelectedItem
    End Sub
End Class
