<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValueSelectionDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiMainPanel = New System.Windows.Forms.Panel
        Me.uiAddButtonPanel = New System.Windows.Forms.Panel
        Me.uiAddButton = New System.Windows.Forms.Button
        Me.uiControlsPanel = New System.Windows.Forms.Panel
        Me.uiCancelButton = New System.Windows.Forms.Button
        Me.uiOkButton = New System.Windows.Forms.Button
        Me.uiContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uiCondition1 = New System.Windows.Forms.ToolStripMenuItem
        Me.uiCondition2 = New System.Windows.Forms.ToolStripMenuItem
        Me.uiCondition3 = New System.Windows.Forms.ToolStripMenuItem
        Me.uiCondition4 = New System.Windows.Forms.ToolStripMenuItem
        Me.uiConditionLabel = New System.Windows.Forms.Label
        Me.uiMainPanel.SuspendLayout()
        Me.uiAddButtonPanel.SuspendLayout()
        Me.uiContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Remove list values"
        '
        'uiMainPanel
        '
        Me.uiMainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiMainPanel.AutoScroll = True
        Me.uiMainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.uiMainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiMainPanel.Controls.Add(Me.uiAddButtonPanel)
        Me.uiMainPanel.Controls.Add(Me.uiControlsPanel)
        Me.uiMainPanel.Location = New System.Drawing.Point(16, 30)
        Me.uiMainPanel.Name = "uiMainPanel"
        Me.uiMainPanel.Size = New System.Drawing.Size(318, 255)
        Me.uiMainPanel.TabIndex = 3
        '
        'uiAddButtonPanel
        '
        Me.uiAddButtonPanel.Controls.Add(Me.uiAddButton)
        Me.uiAddButtonPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiAddButtonPanel.Location = New System.Drawing.Point(0, 0)
        Me.uiAddButtonPanel.Name = "uiAddButtonPanel"
        Me.uiAddButtonPanel.Size = New System.Drawing.Size(316, 37)
        Me.uiAddButtonPanel.TabIndex = 1
        '
        'uiAddButton
        '
        Me.uiAddButton.Location = New System.Drawing.Point(3, 6)
        Me.uiAddButton.Name = "uiAddButton"
        Me.uiAddButton.Size = New System.Drawing.Size(75, 23)
        Me.uiAddButton.TabIndex = 5
        Me.uiAddButton.Text = "Add"
        Me.uiAddButton.UseVisualStyleBackColor = True
        '
        'uiControlsPanel
        '
        Me.uiControlsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.uiControlsPanel.Location = New System.Drawing.Point(0, 0)
        Me.uiControlsPanel.Name = "uiControlsPanel"
        Me.uiControlsPanel.Size = New System.Drawing.Size(316, 0)
        Me.uiControlsPanel.TabIndex = 0
        '
        'uiCancelButton
        '
        Me.uiCancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancelButton.Location = New System.Drawing.Point(261, 299)
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.uiCancelButton.TabIndex = 7
        Me.uiCancelButton.Text = "Cancel"
        Me.uiCancelButton.UseVisualStyleBackColor = True
        '
        'uiOkButton
        '
        Me.uiOkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiOkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiOkButton.Location = New System.Drawing.Point(180, 299)
        Me.uiOkButton.Name = "uiOkButton"
        Me.uiOkButton.Size = New System.Drawing.Size(75, 23)
        Me.uiOkButton.TabIndex = 9
        Me.uiOkButton.Text = "OK"
        Me.uiOkButton.UseVisualStyleBackColor = True
        '
        'uiContextMenu
        '
        Me.uiContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiCondition1, Me.uiCondition2, Me.uiCondition3, Me.uiCondition4})
        Me.uiContextMenu.Name = "uiContextMenu"
        Me.uiContextMenu.ShowImageMargin = False
        Me.uiContextMenu.Size = New System.Drawing.Size(229, 92)
        '
        'uiCondition1
        '
        Me.uiCondition1.Name = "uiCondition1"
        Me.uiCondition1.Size = New System.Drawing.Size(228, 22)
        Me.uiCondition1.Text = "if any of these conditions are true"
        '
        'uiCondition2
        '
        Me.uiCondition2.Name = "uiCondition2"
        Me.uiCondition2.Size = New System.Drawing.Size(228, 22)
        Me.uiCondition2.Text = "if all of these conditions are true"
        '
        'uiCondition3
        '
        Me.uiCondition3.Name = "uiCondition3"
        Me.uiCondition3.Size = New System.Drawing.Size(228, 22)
        Me.uiCondition3.Text = "if any of these conditions are false"
        '
        'uiCondition4
        '
        Me.uiCondition4.Name = "uiCondition4"
        Me.uiCondition4.Size = New System.Drawing.Size(228, 22)
        Me.uiCondition4.Text = "if all of these conditions are false"
        '
        'uiConditionLabel
        '
        Me.uiConditionLabel.AutoSize = True
        Me.uiConditionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiConditionLabel.ForeColor = System.Drawing.Color.Blue
        Me.uiConditionLabel.Location = New System.Drawing.Point(115, 13)
        Me.uiConditionLabel.Name = "uiConditionLabel"
        Me.uiConditionLabel.Size = New System.Drawing.Size(163, 13)
        Me.uiConditionLabel.TabIndex = 11
        Me.uiConditionLabel.Text = "if any of these conditions are true"
        '
        'ValueSelectionDialog
        '
        Me.AcceptButton = Me.uiAddButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancelButton
        Me.ClientSize = New System.Drawing.Size(354, 334)
        Me.Controls.Add(Me.uiConditionLabel)
        Me.Controls.Add(Me.uiOkButton)
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiMainPanel)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(370, 372)
        Me.Name = "ValueSelectionDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configure List Value Removal"
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiAddButtonPanel.ResumeLayout(False)
        Me.uiContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiMainPanel As System.Windows.Forms.Panel
    Friend WithEvents uiAddButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents uiAddButton As System.Windows.Forms.Button
    Friend WithEvents uiControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents uiCancelButton As System.Windows.Forms.Button
    Friend WithEvents uiOkButton As System.Windows.Forms.Button
    Friend WithEvents uiContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uiCondition1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiConditionLabel As System.Windows.Forms.Label
End Class
