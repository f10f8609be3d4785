''' <summary>
''' Dialog that edits a list of Condition items plus a phrase that combines them. The caller sets
''' WorkflowContext, Conditions and Condition before showing it. Load turns each Condition into a
''' ConditionControl row stacked in uiControlsPanel, Add appends an empty row, and removing a row
''' restacks the rest and shrinks the panel. The phrase label acts like a link: it opens a context
''' menu, and the chosen item's text replaces the label's text. On OK, Condition and a new
''' Conditions list are read back from the label and from each row's labels, in panel order.
''' </summary>
Public Class ValueSelectionDialog

    Public WorkflowContext As System.ComponentModel.ITypeDescriptorContext
    ''' <summary>
    ''' This list is read on Load and replaced on OK with a new list, not changed in place.
    ''' </summary>
    Public Conditions As New List(Of Condition)
    ''' <summary>
    ''' This default phrase shows on the label unless the caller sets another; OK overwrites it with
    ''' the label's current text.
    ''' </summary>
    Public Condition As String = "if any of these conditions are true"

    Private Sub uiConditionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiConditionLabel.Click
        For Each c As ConditionControl In uiControlsPanel.Controls
            c.HideTextbox()
        Next
        uiConditionLabel.Font = New Font(uiConditionLabel.Font, FontStyle.Regular)
        uiConditionLabel.BorderStyle = BorderStyle.FixedSingle
        uiConditionLabel.BackColor = Color.White
        ' The menu opens 13 pixels below the label's top-left corner, converted to screen
        ' coordinates, so it drops just under the label.
        uiContextMenu.Show(uiConditionLabel.PointToScreen(New Point(0, 13)))
    End Sub

    Private Sub uiCondition1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCondition1.Click, uiCondition2.Click, uiCondition3.Click, uiCondition4.Click
        ' sender is used late-bound, so whichever of the four menu items was clicked supplies its
        ' Text as the new phrase.
        uiConditionLabel.Text = sender.Text
        UpdateConditionsLink()
    End Sub

    Private Sub UpdateConditionsLink()
        uiConditionLabel.Font = New Font(uiConditionLabel.Font, FontStyle.Underline)
        uiConditionLabel.BorderStyle = BorderStyle.None
        uiConditionLabel.BackColor = SystemColors.Control
    End Sub

    Private Sub uiContextMenu_Closed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs) Handles uiContextMenu.Closed
        ' If the menu closes without a pick, this still restores the underlined look that
        ' uiConditionLabel_Click removed.
        Call UpdateConditionsLink()
    End Sub

    Private Sub uiAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddButton.Click
        uiControlsPanel.SuspendLayout()
        Dim addCondition As New ConditionControl
        With addCondition
            .uiValueTextbox.Context = Me.WorkflowContext
            .uiValueTextbox.ShowTokenButton = True
            ' The row is placed at the panel's current Height, and the panel then grows by the
            ' row's height, so rows stack downward; e.g. with Height 60 and a 30-pixel row, the
            ' row sits at Top 60 and Height becomes 90.
            .Location = New Point(0, uiControlsPanel.Height)
            .Width = uiControlsPanel.Width
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        End With
        uiControlsPanel.Controls.Add(addCondition)
        uiControlsPanel.Height += addCondition.Height
        uiControlsPanel.ResumeLayout()
    End Sub

    Private Sub uiControlsPanel_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles uiControlsPanel.ControlRemoved
        ' Rows are restacked from the top in Controls order with no gaps, and the panel height is
        ' set to their total; removing the middle of three 30-pixel rows moves the last row to Top
        ' 30 and gives Height 60.
        Dim heightAt As Integer = 0
        Dim totalHeight As Integer = 0
        For Each c As Control In uiControlsPanel.Controls
            c.Top = heightAt
            heightAt += c.Height
            totalHeight += c.Height
        Next
        uiControlsPanel.Height = totalHeight
    End Sub

    Private Sub uiOkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOkButton.Click
        Condition = uiConditionLabel.Text
        Conditions = New List(Of Condition)
        ' Every child of the panel is cast to ConditionControl, so the panel must hold only such
        ' rows.
        For Each cond As ConditionControl In uiControlsPanel.Controls
            Conditions.Add(New Condition(cond.uiConditionLabel.Text, cond.uiValueLabel.Text))
        Next
    End Sub

    Private Sub ValueSelectionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uiConditionLabel.Text = Condition
        uiControlsPanel.SuspendLayout()
        For Each c As Condition In Conditions
            Dim addCondition As New ConditionControl
            With addCondition
                .uiConditionLabel.Text = c.ConditionText
                .uiValueLabel.Text = c.ValueText
                ' The value label is moved to start at the condition label's right edge, so the
                ' two read as one line.
                .uiValueLabel.Left = .uiConditionLabel.Left + .uiConditionLabel.Width
                .uiValueTextbox.Context = Me.WorkflowContext
                .uiValueTextbox.ShowTokenButton = True
                .Location = New Point(0, uiControlsPanel.Height)
                .Width = uiControlsPanel.Width
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            End With
            uiControlsPanel.Controls.Add(addCondition)
            uiControlsPanel.Height += addCondition.Height
        Next
        uiControlsPanel.ResumeLayout()
    End Sub
End Class
