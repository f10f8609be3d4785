''' <summary>
''' Shows the status of the step's licence as CreateLicense finds it. It offers no way to enter or
''' make a key.
''' </summary>
Public Class LicenseDialog

    Shared Sub New()
        ' The licensing assembly is embedded in this one; the step's shared constructor registers
        ' the handler that loads it, and the designer may open this dialog before the step is used.
        System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(RemoveListFieldChoices.RemoveListFieldChoicesActivity).TypeHandle)
    End Sub

    Private Sub LicenseDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim license = CreateLicense()
        uiStatusLabel.Text = "License status: " & license.Status.ToString() & IIf(license.IsEvaluationLicense, " (evaluation)", "")
    End Sub
End Class
