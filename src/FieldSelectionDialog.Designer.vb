<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldSelectionDialog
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.uiFieldsListBox = New System.Windows.Forms.ListBox
        Me.uiOkButton = New System.Windows.Forms.Button
        Me.uiCancelButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "List fields:"
        '
        'uiFieldsListBox
        '
        Me.uiFieldsListBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiFieldsListBox.Location = New System.Drawing.Point(16, 30)
        Me.uiFieldsListBox.Name = "uiFieldsListBox"
        Me.uiFieldsListBox.Size = New System.Drawing.Size(238, 160)
        Me.uiFieldsListBox.TabIndex = 1
        '
        'uiOkButton
        '
        Me.uiOkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiOkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.uiOkButton.Enabled = False
        Me.uiOkButton.Location = New System.Drawing.Point(98, 201)
        Me.uiOkButton.Name = "uiOkButton"
        Me.uiOkButton.Size = New System.Drawing.Size(75, 23)
        Me.uiOkButton.TabIndex = 2
        Me.uiOkButton.Text = "OK"
        Me.uiOkButton.UseVisualStyleBackColor = True
        '
        'uiCancelButton
        '
        Me.uiCancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancelButton.Location = New System.Drawing.Point(179, 201)
        Me.uiCancelButton.Name = "uiCancelButton"
        Me.uiCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.uiCancelButton.TabIndex = 3
        Me.uiCancelButton.Text = "Cancel"
        Me.uiCancelButton.UseVisualStyleBackColor = True
        '
        'FieldSelectionDialog
        '
        Me.AcceptButton = Me.uiOkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uiCancelButton
        Me.ClientSize = New System.Drawing.Size(270, 236)
        Me.Controls.Add(Me.uiCancelButton)
        Me.Controls.Add(Me.uiOkButton)
        Me.Controls.Add(Me.uiFieldsListBox)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FieldSelectionDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select List Field"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiFieldsListBox As System.Windows.Forms.ListBox
    Friend WithEvents uiOkButton As System.Windows.Forms.Button
    Friend WithEvents uiCancelButton As System.Windows.Forms.Button

End Class
