Imports Laserfiche.UI
Imports Laserfiche.UI.EditPanel
Imports System.Windows.Forms
Imports Laserfiche.Custom.Activities
Imports System.ComponentModel

Partial Public Class OptionsControl
    Inherits EditPanelControlBase

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Occurs when the property value changes while the control is open in the property pane.
    ''' </summary>
    ''' <param name="e">The event data.</param>
    ''' <seealso cref="OnContextChanged">OnContextChanged</seealso>
    ''' <seealso cref="Save">Save</seealso>
    Protected Overrides Sub OnValueChanged(ByVal e As Laserfiche.ComponentModel.PropertyValueChangedEventArgs)
        MyBase.OnValueChanged(e)
        UpdatePropertyPane()
    End Sub

    ''' <summary>
    ''' Controls the binding between the property pane and the edit context.
    ''' </summary>
    ''' <seealso cref="OnValueChanged">OnValueChanged</seealso>
    ''' <seealso cref="Save">Save</seealso>
    Protected Overrides Sub OnContextChanged()
        ' update the display to reflect value changes
        MyBase.OnContextChanged()
        UpdatePropertyPane()
    End Sub

    ''' <summary>
    ''' Saves the current setting in the property pane to the property value.
    ''' </summary>
    ''' <seealso cref="OnContextChanged">OnContextChanged()</seealso>
    ''' <seealso cref="OnValueChanged">OnValueChanged()</seealso>
    Public Overrides Sub Save()
        ' Condition and Conditions come from the stored value; only the field and mode are taken
        ' from the UI here.
        Dim activityPropertyBag = ObjectSerializer.Deserialize(Of ActivityProperties)(Me.Value)
        activityPropertyBag.TemplateField = uiListFieldLabel.Text
        activityPropertyBag.Mode = IIf(uiAllItemsRadioButton.Checked, ActivityProperties.DeletePagesMode.AllItems, ActivityProperties.DeletePagesMode.SelectedItems)

        ' This placeholder must match the text set in UpdatePropertyPane and the designer;
        ' otherwise an unpicked field would count as chosen.
        If (activityPropertyBag.TemplateField <> "Select list field...") Then
            If (activityPropertyBag.Mode = ActivityProperties.DeletePagesMode.AllItems) Then
                activityPropertyBag.Validated = True
            Else
                ' Selected-items mode is only valid once at least one condition exists; zero
                ' conditions leaves the step unvalidated.
                activityPropertyBag.Validated = (activityPropertyBag.Conditions.Count > 0)
            End If
        Else
            activityPropertyBag.Validated = False
        End If

        Me.Value = ObjectSerializer.Serialize(activityPropertyBag)


        ' This refresh runs with Updating set, so the radio changes it makes do not call Save
        ' again.
        Me.UpdatePropertyPane()
    End Sub


    ''' <summary>
    ''' Reloads the state of UI component values with the last Value.
    ''' This function prevents UI component event handlers from being entered,
    ''' in order to avoid unnecessary Save() calls.
    ''' </summary>
    ''' <remarks>
    ''' Called at the end of Save, OnValueChanged, and OnContextChanged to update the
    ''' property pane with the current information.
    ''' </remarks>
    ''' <seealso cref="OnValueChanged">OnValueChanged()</seealso>
    ''' <seealso cref="OnContextChanged">OnContextChanged()</seealso>
    ''' <seealso cref="Save">Save()</seealso>
    Protected Sub UpdatePropertyPane()
        Try
            '' prevent events from executing while load to prevent unneccessary calls to save
            Updating = True

            Dim activityPropertyBag = ObjectSerializer.Deserialize(Of ActivityProperties)(Me.Value)

            uiListFieldLabel.Text = IIf(String.IsNullOrEmpty(activityPropertyBag.TemplateField), "Select list field...", activityPropertyBag.TemplateField)
            uiAllItemsRadioButton.Checked = (activityPropertyBag.Mode = ActivityProperties.DeletePagesMode.AllItems)
            uiSelectedItemsRadioButton.Checked = (activityPropertyBag.Mode = ActivityProperties.DeletePagesMode.SelectedItems)
            ' The warning shows only in selected-items mode with no conditions; all-items mode
            ' never needs a selection.
            uiErrorPanel.Visible = ((activityPropertyBag.Conditions.Count = 0) And (activityPropertyBag.Mode = ActivityProperties.DeletePagesMode.SelectedItems))
            uiConfigureSelectionLabel.Visible = Not uiAllItemsRadioButton.Checked
            activityPropertyBag = Nothing

            Updating = False
        Catch ex As Exception
            Updating = False
            LfMessageBox.Show(ex.Message, "Error", LfMessageBoxConfiguration.Error)
        End Try
    End Sub

    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectedItemsRadioButton.CheckedChanged, uiAllItemsRadioButton.CheckedChanged
        ' Switching modes raises CheckedChanged on both buttons, one unchecking and one checking;
        ' reacting only to the checked sender saves once per switch.
        If Not Updating AndAlso (sender.Checked = True) Then
            Me.Save()
        End If
    End Sub

    Private Sub uiListFieldLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiListFieldLabel.LinkClicked
        Using fieldSelectionDialog As New FieldSelectionDialog
            Dim connection As ConnectionWrapper = ConnectionWrapper.CreateConnection90(Me.ConnectionProfile)
            fieldSelectionDialog.Database = connection.Database
            fieldSelectionDialog.ShowDialog()
            ' Only OK changes the field; a cancelled dialog leaves the saved value untouched.
            If (fieldSelectionDialog.DialogResult = Windows.Forms.DialogResult.OK) Then
                uiListFieldLabel.Text = fieldSelectionDialog.ListField
                Me.Save()
            End If
            connection.Dispose()
        End Using
    End Sub

    Private Sub uiConfigureSelectionLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiConfigureSelectionLabel.LinkClicked

        Using selectionDialog As New ValueSelectionDialog
            Dim activityPropertyBag = ObjectSerializer.Deserialize(Of ActivityProperties)(Me.Value)

            selectionDialog.Condition = activityPropertyBag.Condition
            selectionDialog.Conditions = activityPropertyBag.Conditions
            selectionDialog.WorkflowContext = Me.Context
            selectionDialog.ShowDialog()
            If (selectionDialog.DialogResult = Windows.Forms.DialogResult.OK) Then
                activityPropertyBag.Condition = selectionDialog.Condition
                activityPropertyBag.Conditions = selectionDialog.Conditions
                ' Value is written before Save because Save reloads the bag from Value; without
                ' this, Save would overwrite the dialog's new conditions with the old ones.
                Me.Value = ObjectSerializer.Serialize(activityPropertyBag)
                Me.Save()
            End If
            activityPropertyBag = Nothing
        End Using
    End Sub

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Protected ReadOnly Property ConnectionProfile() As Laserfiche.Connection.ConnectionProfile
        Get
            Dim ct = Me.Context
            ' Returns Nothing when there is no context or the instance is not this activity's
            ' proxy.
            If (ct IsNot Nothing) AndAlso (TypeOf (ct.Instance) Is Global.RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoicesActivityProxy) Then
                Return DirectCast(ct.Instance, Global.RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoices.RemoveListFieldChoicesActivityProxy).ConnectionProfile
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Set while UpdatePropertyPane copies the value into the controls, so their change events do
    ''' not save.
    ''' </summary>
    Dim Updating As Boolean = False

End Class
