' Implements an edit-panel control that opens a modal license dialog from its setup label or from
' EditProperty. Any exception is shown in an error message box.
Imports Laserfiche.UI
Imports Laserfiche.UI.EditPanel

Partial Public Class LicenseControl
    Inherits EditPanelControlBase

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub EditProperty()
        ShowLicenseDialog()
    End Sub

    Protected Sub ShowLicenseDialog()
        Try
            ' The Using block disposes the dialog once it closes.
            Using licenseDialog As New LicenseDialog
                licenseDialog.ShowDialog()
            End Using
        Catch ex As Exception
            ' The error is shown to the user instead of being passed on to the caller.
            LfMessageBox.Show(ex.Message, "Error", LfMessageBoxConfiguration.Error)
        End Try
    End Sub
    Private Sub lblSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblSetup.Click
        EditProperty()
    End Sub
    Private Sub lblSetup_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblSetup.MouseEnter
        ' The label shows a darker shade while the pointer is over it, and MouseLeave restores the
        ' lighter one.
        lblSetup.BackColor = Color.FromArgb(184, 209, 248)
    End Sub
    Private Sub lblSetup_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lblSetup.MouseLeave
        lblSetup.BackColor = Color.FromArgb(219, 235, 253)
    End Sub
End Class
