<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionControl
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Me.uiContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uiCondition1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCondition8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiDeletePanel = New System.Windows.Forms.Panel()
        Me.uiValueTextbox = New Laserfiche.Custom.Activities.UI.TextboxEditControl()
        Me.uiConditionLabel = New System.Windows.Forms.Label()
        Me.uiValueLabel = New System.Windows.Forms.Label()
        Me.uiContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiContextMenu
        '
        Me.uiContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiCondition1, Me.uiCondition2, Me.uiCondition3, Me.uiCondition4, Me.uiCondition5, Me.uiCondition6, Me.uiCondition7, Me.uiCondition8})
        Me.uiContextMenu.Name = "uiModeMenu"
        Me.uiContextMenu.Size = New System.Drawing.Size(205, 180)
        '
        'uiCondition1
        '
        Me.uiCondition1.Name = "uiCondition1"
        Me.uiCondition1.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition1.Text = "Value equals"
        '
        'uiCondition2
        '
        Me.uiCondition2.Name = "uiCondition2"
        Me.uiCondition2.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition2.Text = "Value does not equal"
        '
        'uiCondition3
        '
        Me.uiCondition3.Name = "uiCondition3"
        Me.uiCondition3.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition3.Text = "Value starts with"
        '
        'uiCondition4
        '
        Me.uiCondition4.Name = "uiCondition4"
        Me.uiCondition4.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition4.Text = "Value does not start with"
        '
        'uiCondition5
        '
        Me.uiCondition5.Name = "uiCondition5"
        Me.uiCondition5.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition5.Text = "Value ends with"
        '
        'uiCondition6
        '
        Me.uiCondition6.Name = "uiCondition6"
        Me.uiCondition6.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition6.Text = "Value does not end with"
        '
        'uiCondition7
        '
        Me.uiCondition7.Name = "uiCondition7"
        Me.uiCondition7.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition7.Text = "Value contains"
        '
        'uiCondition8
        '
        Me.uiCondition8.Name = "uiCondition8"
        Me.uiCondition8.Size = New System.Drawing.Size(204, 22)
        Me.uiCondition8.Text = "Value does not contain"
        '
        'uiDeletePanel
        '
        Me.uiDeletePanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiDeletePanel.BackgroundImage = My.Resources.Resources.TrashCan
        Me.uiDeletePanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.uiDeletePanel.Location = New System.Drawing.Point(297, 1)
        Me.uiDeletePanel.Name = "uiDeletePanel"
        Me.uiDeletePanel.Size = New System.Drawing.Size(18, 18)
        Me.uiDeletePanel.TabIndex = 19
        '
        'uiValueTextbox
        '
        Me.uiValueTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiValueTextbox.BackColor = System.Drawing.Color.Transparent
        Me.uiValueTextbox.Context = Nothing
        Me.uiValueTextbox.IsValid = True
        Me.uiValueTextbox.Location = New System.Drawing.Point(74, 1)
        Me.uiValueTextbox.Margin = New System.Windows.Forms.Padding(0)
        Me.uiValueTextbox.MaxLength = 32767
        Me.uiValueTextbox.Name = "uiValueTextbox"
        Me.uiValueTextbox.Provider = Nothing
        Me.uiValueTextbox.ReadOnly = False
        Me.uiValueTextbox.RightToLeftLayout = False
        Me.uiValueTextbox.Size = New System.Drawing.Size(241, 20)
        Me.uiValueTextbox.SupportsGoToDefinition = False
        Me.uiValueTextbox.TabIndex = 21
        Me.uiValueTextbox.Theme = Nothing
        Me.uiValueTextbox.TypeConverter = Nothing
        Me.uiValueTextbox.UITypeEditor = Nothing
        Me.uiValueTextbox.ValidationMessage = Nothing
        Me.uiValueTextbox.Value = Nothing
        Me.uiValueTextbox.Visible = False
        '
        'uiConditionLabel
        '
        Me.uiConditionLabel.AutoSize = True
        Me.uiConditionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiConditionLabel.ForeColor = System.Drawing.Color.Blue
        Me.uiConditionLabel.Location = New System.Drawing.Point(3, 4)
        Me.uiConditionLabel.Name = "uiConditionLabel"
        Me.uiConditionLabel.Size = New System.Drawing.Size(68, 13)
        Me.uiConditionLabel.TabIndex = 22
        Me.uiConditionLabel.Text = "Value equals"
        '
        'uiValueLabel
        '
        Me.uiValueLabel.AutoSize = True
        Me.uiValueLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiValueLabel.ForeColor = System.Drawing.Color.Blue
        Me.uiValueLabel.Location = New System.Drawing.Point(75, 4)
        Me.uiValueLabel.Name = "uiValueLabel"
        Me.uiValueLabel.Size = New System.Drawing.Size(44, 13)
        Me.uiValueLabel.TabIndex = 24
        Me.uiValueLabel.Text = "<empty>"
        '
        'TokenControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiValueLabel)
        Me.Controls.Add(Me.uiConditionLabel)
        Me.Controls.Add(Me.uiDeletePanel)
        Me.Controls.Add(Me.uiValueTextbox)
        Me.Name = "TokenControl"
        Me.Size = New System.Drawing.Size(318, 22)
        Me.uiContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uiCondition3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCondition8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiDeletePanel As System.Windows.Forms.Panel
    Friend WithEvents uiValueTextbox As Laserfiche.Custom.Activities.UI.TextboxEditControl
    Friend WithEvents uiConditionLabel As System.Windows.Forms.Label
    Friend WithEvents uiValueLabel As System.Windows.Forms.Label

End Class
