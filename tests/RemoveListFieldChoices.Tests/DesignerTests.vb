Imports Laserfiche.Connection
Imports RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoices

''' <summary>
''' The designer's property pane and dialogs, bound to a proxy as the host binds them.
''' </summary>
Public Class DesignerTests

    ''' <summary>
    ''' Each call deserializes the proxy's current text again, so an assertion sees whatever the
    ''' pane last wrote through its bound context.
    ''' </summary>
    Private Shared Function Stored(ByVal proxy As RemoveListFieldChoicesActivityProxy) As ActivityProperties
        Return ObjectSerializer.Deserialize(Of ActivityProperties)(proxy.ActivityProperties)
    End Function

    ''' <summary>
    ''' The profile points at the sample repository, so dialogs opened from the pane can list its
    ''' fields.
    ''' </summary>
    Private Shared Function ProxyWith(ByVal options As ActivityProperties) As RemoveListFieldChoicesActivityProxy
        Return New RemoveListFieldChoicesActivityProxy With {
            .ConnectionProfile = New ConnectionProfile(SampleRepository()),
            .ActivityProperties = ObjectSerializer.Serialize(options)}
    End Function

    <Fact>
    Public Sub PaneShowsTheSettingsAndSavesAModeChange()
        ' A bare proxy's settings text is empty, and Deserialize turns that into a new
        ' ActivityProperties with its defaults: no field, SelectedItems mode and no conditions.
        Dim proxy As New RemoveListFieldChoicesActivityProxy
        Using pane As OptionsControl = BoundPane(Of OptionsControl)(proxy, "ActivityProperties")
            Assert.Equal("Select list field...", pane.uiListFieldLabel.Text)
            Assert.True(pane.uiSelectedItemsRadioButton.Checked)
            Assert.True(pane.uiConfigureSelectionLabel.Visible)
            Assert.True(pane.uiErrorPanel.Visible)
            Assert.NotNull(pane.uiErrorPanel.BackgroundImage)

            ' Checking the radio button alone must write the mode back to the proxy. The step
            ' stays not validated because no field is chosen yet.
            pane.uiAllItemsRadioButton.Checked = True
            Assert.Equal(ActivityProperties.DeletePagesMode.AllItems, Stored(proxy).Mode)
            Assert.False(Stored(proxy).Validated)
            Assert.False(pane.uiConfigureSelectionLabel.Visible)
            Assert.False(pane.uiErrorPanel.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' A step needs a field, and in selected-values mode at least one condition.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, ActivityProperties.DeletePagesMode.AllItems, 0, False)>
    <InlineData("Department", ActivityProperties.DeletePagesMode.AllItems, 0, True)>
    <InlineData("Department", ActivityProperties.DeletePagesMode.SelectedItems, 0, False)>
    <InlineData("Department", ActivityProperties.DeletePagesMode.SelectedItems, 1, True)>
    Public Sub SaveValidatesByTheRules(ByVal field As String, ByVal mode As ActivityProperties.DeletePagesMode, ByVal conditions As Integer, ByVal validated As Boolean)
        ' Traced, the third row has the field "Department", SelectedItems mode and no condition
        ' row, so Save must store Validated as False.
        Dim options As New ActivityProperties With {.TemplateField = field, .Mode = mode}
        If conditions > 0 Then options.Conditions.Add(New Condition("Value equals", "Sales"))
        Dim proxy As RemoveListFieldChoicesActivityProxy = ProxyWith(options)
        Using pane As OptionsControl = BoundPane(Of OptionsControl)(proxy, "ActivityProperties")
            ' The Validated flag is computed at Save, not when the settings are loaded, so this
            ' call is what the assertion depends on.
            pane.Save()
            Assert.Equal(validated, Stored(proxy).Validated)
        End Using
    End Sub

    <Fact>
    Public Sub FieldLinkPicksAListFieldOfTheRepository()
        Dim proxy As RemoveListFieldChoicesActivityProxy = ProxyWith(New ActivityProperties)
        Using pane As OptionsControl = BoundPane(Of OptionsControl)(proxy, "ActivityProperties")
            Dim listed As Object() = Nothing
            ' The handler is registered before the click that opens the dialog.
            WhenShown(Of FieldSelectionDialog)(
                Sub(dialog)
                    listed = dialog.uiFieldsListBox.Items.Cast(Of Object)().ToArray()
                    dialog.uiFieldsListBox.SelectedItem = "Region"
                    dialog.uiOkButton.PerformClick()
                End Sub)
            ClickLink(pane.uiListFieldLabel)
            ' The sample repository's List fields are exactly these two, in file order.
            Assert.Equal({"Department", "Region"}, listed)
            Assert.Equal("Region", pane.uiListFieldLabel.Text)
            Assert.Equal("Region", Stored(proxy).TemplateField)

            ' Choosing a field and then cancelling must leave the stored field unchanged.
            WhenShown(Of FieldSelectionDialog)(
                Sub(dialog)
                    dialog.uiFieldsListBox.SelectedItem = "Department"
                    dialog.uiCancelButton.PerformClick()
                End Sub)
            ClickLink(pane.uiListFieldLabel)
            Assert.Equal("Region", Stored(proxy).TemplateField)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigureLinkStoresTheRuleAndRowsOfTheDialog()
        ' A non-default rule is stored first, to show that the dialog opens with the stored rule
        ' rather than the default one.
        Dim options As New ActivityProperties With {.TemplateField = "Department", .Condition = "if all of these conditions are true"}
        options.Conditions.Add(New Condition("Value equals", "Sales"))
        Dim proxy As RemoveListFieldChoicesActivityProxy = ProxyWith(options)
        Using pane As OptionsControl = BoundPane(Of OptionsControl)(proxy, "ActivityProperties")
            Dim shownRule As String = Nothing
            WhenShown(Of ValueSelectionDialog)(
                Sub(dialog)
                    shownRule = dialog.uiConditionLabel.Text
                    ' The third menu item is the rule "if any of these conditions are false", as
                    ' the assertion below expects.
                    dialog.uiCondition3.PerformClick()
                    ' Add appends a blank row. Its empty value is stored as the text "<empty>".
                    dialog.uiAddButton.PerformClick()
                    dialog.uiOkButton.PerformClick()
                End Sub)
            ClickLink(pane.uiConfigureSelectionLabel)
            Assert.Equal("if all of these conditions are true", shownRule)
            Dim saved As ActivityProperties = Stored(proxy)
            Assert.Equal("if any of these conditions are false", saved.Condition)
            Assert.Equal({"Value equals:Sales", "Value equals:<empty>"}, saved.Conditions.Select(Function(c) c.ConditionText & ":" & c.ValueText))
            Assert.True(saved.Validated)

            ' A row added and then cancelled is dropped, so the count stays at the two rows saved
            ' above.
            WhenShown(Of ValueSelectionDialog)(
                Sub(dialog)
                    dialog.uiAddButton.PerformClick()
                    dialog.uiCancelButton.PerformClick()
                End Sub)
            ClickLink(pane.uiConfigureSelectionLabel)
            Assert.Equal(2, Stored(proxy).Conditions.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RemovedRowClosesUpAndOkKeepsTheRowsOnScreen()
        Using dialog As New ValueSelectionDialog
            dialog.Show()
            For row As Integer = 1 To 3
                dialog.uiAddButton.PerformClick()
            Next
            ' The rows are taken in panel order, which is the order they were added.
            Dim rows As ConditionControl() = dialog.uiControlsPanel.Controls.Cast(Of ConditionControl)().ToArray()
            rows(2).uiCondition2.PerformClick()
            ' Deleting the first row closes the gap. The second row moves to top 0, the third sits
            ' one row height below it, and the panel shrinks to two row heights.
            ClickPanel(rows(0).uiDeletePanel)

            Assert.Equal({0, rows(1).Height}, {rows(1).Top, rows(2).Top})
            Assert.Equal(2 * rows(1).Height, dialog.uiControlsPanel.Height)
            dialog.uiOkButton.PerformClick()
            ' After OK, Conditions holds the remaining rows in on-screen order: the default
            ' condition, then the third row's changed one.
            Assert.Equal({"Value equals", "Value does not equal"}, dialog.Conditions.Select(Function(c) c.ConditionText))
        End Using
    End Sub

    <Fact>
    Public Sub ConditionRowTakesItsConditionAndValue()
        Dim row As New ConditionControl
        Using form As Form = Shown(row)
            ' The seventh menu item sets both the label and the row's Condition to "Value
            ' contains".
            row.uiCondition7.PerformClick()
            Assert.Equal("Value contains", row.uiConditionLabel.Text)
            Assert.Equal("Value contains", row.Condition.ConditionText)

            ' Clicking the value label shows an empty textbox. Leaving the textbox hides it and
            ' copies its text to the label.
            Raise(row.uiValueLabel, "OnClick", EventArgs.Empty)
            Assert.True(row.uiValueTextbox.Visible)
            Assert.Equal("", row.uiValueTextbox.Text)
            row.uiValueTextbox.Text = "Sales"
            Raise(row.uiValueTextbox, "OnLeave", EventArgs.Empty)
            Assert.False(row.uiValueTextbox.Visible)
            Assert.Equal("Sales", row.uiValueLabel.Text)

            Raise(row.uiValueLabel, "OnClick", EventArgs.Empty)
            row.uiValueTextbox.Text = ""
            Raise(row.uiValueTextbox, "OnLeave", EventArgs.Empty)
            ' An emptied value is shown as "<empty>", the same text that a new row stores.
            Assert.Equal("<empty>", row.uiValueLabel.Text)

            ' The delete panel removes the row from its parent, here the test's form.
            ClickPanel(row.uiDeletePanel)
            Assert.Empty(form.Controls)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceControlShowsTheRefusedLicence()
        Using control As New LicenseControl
            Shown(control)
            Dim status As String = Nothing
            WhenShown(Of LicenseDialog)(
                Sub(dialog)
                    status = dialog.uiStatusLabel.Text
                    dialog.uiOkButton.PerformClick()
                End Sub)
            control.EditProperty()
            ' The licensing stub reports InvalidSignature only when a licence code is loaded, and
            ' never reports an evaluation licence, so no " (evaluation)" follows.
            Assert.Equal("License status: InvalidSignature", status)
        End Using
    End Sub

End Class
