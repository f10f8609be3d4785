' Implements a control that edits one condition, with a condition link, a value label and a delete
' panel. Clicking the condition label opens a context menu; picking an item stores its text in the
' Condition field and on the label. Clicking the value label shows a textbox over it, and
' HideTextbox copies the text back when focus leaves. Clicking the delete panel commits any open
' edit and then removes the control from its parent.
Imports Microsoft.VisualBasic

Public Class ConditionControl

    Public Condition As New Condition

    Private Sub uiDeletePanel_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles uiDeletePanel.MouseClick

        HideTextbox()
        ' HideTextbox runs first so an open edit is copied into the value label before the control
        ' leaves its parent.
        Me.Parent.Controls.Remove(Me)
    End Sub
    Private Sub uiDeletePanel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeletePanel.MouseEnter

        uiDeletePanel.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub
    Private Sub uiDeletePanel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeletePanel.MouseLeave

        uiDeletePanel.BorderStyle = Windows.Forms.BorderStyle.None
    End Sub
    Private Sub uiConditionLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiConditionLabel.Click

        HideTextbox()

        uiConditionLabel.Font = New Font(uiConditionLabel.Font, FontStyle.Regular)
        uiConditionLabel.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        uiConditionLabel.BackColor = Color.White

        ' The point 13 pixels below the label's origin is converted to screen coordinates, so the
        ' menu drops just under the label.
        uiContextMenu.Show(uiConditionLabel.PointToScreen(New Point(0, 13)))
    End Sub
    Private Sub uiContextMenu_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles uiContextMenu.Closed

        ' This runs on every close, whether or not an item was picked, so the label always returns
        ' to its underlined link look.
        UpdateConditionLink()
    End Sub
    Private Sub uiCondition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCondition1.Click, uiCondition2.Click, uiCondition3.Click, uiCondition4.Click, uiCondition5.Click, uiCondition6.Click, uiCondition7.Click, uiCondition8.Click

        ' The menu item's own Text is the condition text, read through late binding on sender.
        Me.Condition.ConditionText = sender.Text
        uiConditionLabel.Text = sender.Text

        UpdateConditionLink()
    End Sub
    Private Sub UpdateConditionLink()
        ' This keeps the value label right after the condition label. For example, Left 10 and
        ' Width 40 put the value label at 50.
        uiValueLabel.Left = uiConditionLabel.Left + uiConditionLabel.Width
        uiConditionLabel.Font = New Font(uiConditionLabel.Font, FontStyle.Underline)
        uiConditionLabel.BorderStyle = Windows.Forms.BorderStyle.None
        uiConditionLabel.BackColor = SystemColors.Control
    End Sub
    Private Sub uiValueLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiValueLabel.Click

        With uiValueTextbox

            ' The "<empty>" placeholder stands for no value, so the textbox starts blank.
            .Value = IIf(uiValueLabel.Text = "<empty>", String.Empty, uiValueLabel.Text)
            .Left = uiValueLabel.Left
            ' The textbox stretches from the value label to the control's right edge. For example,
            ' Width 200 and Left 50 give 150.
            .Width = Me.Width - uiValueLabel.Left
            .Visible = True
            .BringToFront()
            .Focus()
        End With

        ' The delete panel is raised so the textbox doesn't cover it.
        uiDeletePanel.BringToFront()
    End Sub
    Private Sub uiValueTextbox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiValueTextbox.Leave
        HideTextbox()
    End Sub
    Public Sub HideTextbox()

        ' Nothing happens while the textbox is hidden, so repeated calls are harmless.
        If uiValueTextbox.Visible Then
            ' An empty entry shows "<empty>", which uiValueLabel_Click turns back into a blank
            ' textbox.
            uiValueLabel.Text = IIf(String.IsNullOrEmpty(uiValueTextbox.Text), "<empty>", uiValueTextbox.Text)
            uiValueTextbox.Visible = False
        End If
    End Sub
End Class
