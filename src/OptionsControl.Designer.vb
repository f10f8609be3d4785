<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsControl
    Inherits Laserfiche.UI.EditPanel.EditPanelControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.uiMainPanel = New System.Windows.Forms.Panel
        Me.uiErrorPanel = New System.Windows.Forms.Panel
        Me.uiConfigureSelectionLabel = New System.Windows.Forms.LinkLabel
        Me.uiSelectedItemsRadioButton = New System.Windows.Forms.RadioButton
        Me.uiAllItemsRadioButton = New System.Windows.Forms.RadioButton
        Me.uiListFieldLabel = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiMainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiMainPanel
        '
        Me.uiMainPanel.Controls.Add(Me.uiErrorPanel)
        Me.uiMainPanel.Controls.Add(Me.uiConfigureSelectionLabel)
        Me.uiMainPanel.Controls.Add(Me.uiSelectedItemsRadioButton)
        Me.uiMainPanel.Controls.Add(Me.uiAllItemsRadioButton)
        Me.uiMainPanel.Controls.Add(Me.uiListFieldLabel)
        Me.uiMainPanel.Controls.Add(Me.Label1)
        Me.uiMainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uiMainPanel.Location = New System.Drawing.Point(0, 0)
        Me.uiMainPanel.Name = "uiMainPanel"
        Me.uiMainPanel.Size = New System.Drawing.Size(151, 88)
        Me.uiMainPanel.TabIndex = 0
        '
        'uiErrorPanel
        '
        Me.uiErrorPanel.BackgroundImage = Global.RemoveListFieldChoices.My.Resources.Resources._error
        Me.uiErrorPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.uiErrorPanel.Location = New System.Drawing.Point(131, 57)
        Me.uiErrorPanel.Name = "uiErrorPanel"
        Me.uiErrorPanel.Size = New System.Drawing.Size(20, 20)
        Me.uiErrorPanel.TabIndex = 11
        Me.uiToolTip.SetToolTip(Me.uiErrorPanel, "Selection needs to be configured")
        Me.uiErrorPanel.Visible = False
        '
        'uiConfigureSelectionLabel
        '
        Me.uiConfigureSelectionLabel.AutoSize = True
        Me.uiConfigureSelectionLabel.Location = New System.Drawing.Point(23, 74)
        Me.uiConfigureSelectionLabel.Name = "uiConfigureSelectionLabel"
        Me.uiConfigureSelectionLabel.Size = New System.Drawing.Size(61, 13)
        Me.uiConfigureSelectionLabel.TabIndex = 9
        Me.uiConfigureSelectionLabel.TabStop = True
        Me.uiConfigureSelectionLabel.Text = "Configure..."
        '
        'uiSelectedItemsRadioButton
        '
        Me.uiSelectedItemsRadioButton.AutoSize = True
        Me.uiSelectedItemsRadioButton.Checked = True
        Me.uiSelectedItemsRadioButton.Location = New System.Drawing.Point(0, 58)
        Me.uiSelectedItemsRadioButton.Name = "uiSelectedItemsRadioButton"
        Me.uiSelectedItemsRadioButton.Size = New System.Drawing.Size(142, 17)
        Me.uiSelectedItemsRadioButton.TabIndex = 8
        Me.uiSelectedItemsRadioButton.TabStop = True
        Me.uiSelectedItemsRadioButton.Text = "Remove selected values"
        Me.uiSelectedItemsRadioButton.UseVisualStyleBackColor = True
        '
        'uiAllItemsRadioButton
        '
        Me.uiAllItemsRadioButton.AutoSize = True
        Me.uiAllItemsRadioButton.Location = New System.Drawing.Point(0, 37)
        Me.uiAllItemsRadioButton.Name = "uiAllItemsRadioButton"
        Me.uiAllItemsRadioButton.Size = New System.Drawing.Size(112, 17)
        Me.uiAllItemsRadioButton.TabIndex = 7
        Me.uiAllItemsRadioButton.Text = "Remove all values"
        Me.uiAllItemsRadioButton.UseVisualStyleBackColor = True
        '
        'uiListFieldLabel
        '
        Me.uiListFieldLabel.AutoSize = True
        Me.uiListFieldLabel.Location = New System.Drawing.Point(4, 16)
        Me.uiListFieldLabel.Name = "uiListFieldLabel"
        Me.uiListFieldLabel.Size = New System.Drawing.Size(59, 13)
        Me.uiListFieldLabel.TabIndex = 6
        Me.uiListFieldLabel.TabStop = True
        Me.uiListFieldLabel.Text = "Select list field..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "List field:"
        '
        'OptionsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiMainPanel)
        Me.Name = "OptionsControl"
        Me.Size = New System.Drawing.Size(151, 88)
        Me.uiMainPanel.ResumeLayout(False)
        Me.uiMainPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiMainPanel As System.Windows.Forms.Panel
    Friend WithEvents uiConfigureSelectionLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents uiSelectedItemsRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiAllItemsRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents uiListFieldLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiErrorPanel As System.Windows.Forms.Panel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip

End Class
