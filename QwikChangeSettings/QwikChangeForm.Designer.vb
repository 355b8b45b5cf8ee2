<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QwikChangeForm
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
        Me.CurrentPatternLabel = New System.Windows.Forms.Label()
        Me.FindTextLabel = New System.Windows.Forms.Label()
        Me.CurrentFindString = New System.Windows.Forms.TextBox()
        Me.ReplaceTextLabel = New System.Windows.Forms.Label()
        Me.CurrentReplaceString = New System.Windows.Forms.TextBox()
        Me.TestStringText = New System.Windows.Forms.TextBox()
        Me.CurrentFindLabel = New System.Windows.Forms.Label()
        Me.CurrentFindText = New System.Windows.Forms.Label()
        Me.CurrentReplaceText = New System.Windows.Forms.Label()
        Me.CurrentReplaceLabel = New System.Windows.Forms.Label()
        Me.CurrentSelectionName = New System.Windows.Forms.Label()
        Me.CurrentSelectionNameLabel = New System.Windows.Forms.Label()
        Me.SavedSettingsLabel = New System.Windows.Forms.Label()
        Me.SavedSettingsComboBox = New System.Windows.Forms.ComboBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.HorizontalLine = New System.Windows.Forms.Label()
        Me.TestButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.CurrentPatternName = New System.Windows.Forms.TextBox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CurrentPatternLabel
        '
        Me.CurrentPatternLabel.AutoSize = True
        Me.CurrentPatternLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentPatternLabel.Location = New System.Drawing.Point(54, 52)
        Me.CurrentPatternLabel.Name = "CurrentPatternLabel"
        Me.CurrentPatternLabel.Size = New System.Drawing.Size(172, 29)
        Me.CurrentPatternLabel.TabIndex = 1
        Me.CurrentPatternLabel.Text = "Pattern Name"
        '
        'FindTextLabel
        '
        Me.FindTextLabel.AutoSize = True
        Me.FindTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FindTextLabel.Location = New System.Drawing.Point(54, 122)
        Me.FindTextLabel.Name = "FindTextLabel"
        Me.FindTextLabel.Size = New System.Drawing.Size(123, 29)
        Me.FindTextLabel.TabIndex = 3
        Me.FindTextLabel.Text = "Find Text"
        '
        'CurrentFindString
        '
        Me.CurrentFindString.Location = New System.Drawing.Point(59, 154)
        Me.CurrentFindString.Name = "CurrentFindString"
        Me.CurrentFindString.Size = New System.Drawing.Size(318, 26)
        Me.CurrentFindString.TabIndex = 2
        '
        'ReplaceTextLabel
        '
        Me.ReplaceTextLabel.AutoSize = True
        Me.ReplaceTextLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReplaceTextLabel.Location = New System.Drawing.Point(54, 195)
        Me.ReplaceTextLabel.Name = "ReplaceTextLabel"
        Me.ReplaceTextLabel.Size = New System.Drawing.Size(168, 29)
        Me.ReplaceTextLabel.TabIndex = 5
        Me.ReplaceTextLabel.Text = "Replace Text"
        '
        'CurrentReplaceString
        '
        Me.CurrentReplaceString.Location = New System.Drawing.Point(59, 227)
        Me.CurrentReplaceString.Name = "CurrentReplaceString"
        Me.CurrentReplaceString.Size = New System.Drawing.Size(318, 26)
        Me.CurrentReplaceString.TabIndex = 4
        '
        'TestStringText
        '
        Me.TestStringText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestStringText.Location = New System.Drawing.Point(52, 535)
        Me.TestStringText.Name = "TestStringText"
        Me.TestStringText.Size = New System.Drawing.Size(318, 35)
        Me.TestStringText.TabIndex = 6
        Me.TestStringText.Text = "Enter test text..."
        '
        'CurrentFindLabel
        '
        Me.CurrentFindLabel.AutoSize = True
        Me.CurrentFindLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentFindLabel.Location = New System.Drawing.Point(64, 440)
        Me.CurrentFindLabel.Name = "CurrentFindLabel"
        Me.CurrentFindLabel.Size = New System.Drawing.Size(248, 29)
        Me.CurrentFindLabel.TabIndex = 9
        Me.CurrentFindLabel.Text = "Current Find Pattern"
        '
        'CurrentFindText
        '
        Me.CurrentFindText.BackColor = System.Drawing.SystemColors.Info
        Me.CurrentFindText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentFindText.Location = New System.Drawing.Point(47, 469)
        Me.CurrentFindText.Name = "CurrentFindText"
        Me.CurrentFindText.Size = New System.Drawing.Size(265, 29)
        Me.CurrentFindText.TabIndex = 10
        '
        'CurrentReplaceText
        '
        Me.CurrentReplaceText.BackColor = System.Drawing.SystemColors.Info
        Me.CurrentReplaceText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentReplaceText.Location = New System.Drawing.Point(356, 469)
        Me.CurrentReplaceText.Name = "CurrentReplaceText"
        Me.CurrentReplaceText.Size = New System.Drawing.Size(265, 29)
        Me.CurrentReplaceText.TabIndex = 12
        '
        'CurrentReplaceLabel
        '
        Me.CurrentReplaceLabel.AutoSize = True
        Me.CurrentReplaceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentReplaceLabel.Location = New System.Drawing.Point(347, 440)
        Me.CurrentReplaceLabel.Name = "CurrentReplaceLabel"
        Me.CurrentReplaceLabel.Size = New System.Drawing.Size(293, 29)
        Me.CurrentReplaceLabel.TabIndex = 11
        Me.CurrentReplaceLabel.Text = "Current Replace Pattern"
        '
        'CurrentSelectionName
        '
        Me.CurrentSelectionName.BackColor = System.Drawing.SystemColors.Info
        Me.CurrentSelectionName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentSelectionName.Location = New System.Drawing.Point(197, 404)
        Me.CurrentSelectionName.Name = "CurrentSelectionName"
        Me.CurrentSelectionName.Size = New System.Drawing.Size(288, 29)
        Me.CurrentSelectionName.TabIndex = 14
        '
        'CurrentSelectionNameLabel
        '
        Me.CurrentSelectionNameLabel.AutoSize = True
        Me.CurrentSelectionNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentSelectionNameLabel.Location = New System.Drawing.Point(232, 375)
        Me.CurrentSelectionNameLabel.Name = "CurrentSelectionNameLabel"
        Me.CurrentSelectionNameLabel.Size = New System.Drawing.Size(216, 29)
        Me.CurrentSelectionNameLabel.TabIndex = 13
        Me.CurrentSelectionNameLabel.Text = "Current Selection"
        '
        'SavedSettingsLabel
        '
        Me.SavedSettingsLabel.AutoSize = True
        Me.SavedSettingsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SavedSettingsLabel.Location = New System.Drawing.Point(57, 268)
        Me.SavedSettingsLabel.Name = "SavedSettingsLabel"
        Me.SavedSettingsLabel.Size = New System.Drawing.Size(188, 29)
        Me.SavedSettingsLabel.TabIndex = 16
        Me.SavedSettingsLabel.Text = "Saved Settings"
        '
        'SavedSettingsComboBox
        '
        Me.SavedSettingsComboBox.FormattingEnabled = True
        Me.SavedSettingsComboBox.Location = New System.Drawing.Point(59, 304)
        Me.SavedSettingsComboBox.Name = "SavedSettingsComboBox"
        Me.SavedSettingsComboBox.Size = New System.Drawing.Size(317, 28)
        Me.SavedSettingsComboBox.TabIndex = 17
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 635)
        Me.Splitter1.TabIndex = 18
        Me.Splitter1.TabStop = False
        '
        'HorizontalLine
        '
        Me.HorizontalLine.BackColor = System.Drawing.SystemColors.ControlText
        Me.HorizontalLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HorizontalLine.Location = New System.Drawing.Point(82, 355)
        Me.HorizontalLine.Name = "HorizontalLine"
        Me.HorizontalLine.Size = New System.Drawing.Size(508, 9)
        Me.HorizontalLine.TabIndex = 19
        '
        'TestButton
        '
        Me.TestButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestButton.Location = New System.Drawing.Point(396, 529)
        Me.TestButton.Name = "TestButton"
        Me.TestButton.Size = New System.Drawing.Size(225, 49)
        Me.TestButton.TabIndex = 20
        Me.TestButton.Text = "Test Replacement"
        Me.TestButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.Location = New System.Drawing.Point(537, 52)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(103, 54)
        Me.OKButton.TabIndex = 21
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.Location = New System.Drawing.Point(559, 122)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(101, 75)
        Me.DeleteButton.TabIndex = 22
        Me.DeleteButton.Text = "Delete Setting"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.Location = New System.Drawing.Point(431, 122)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(105, 75)
        Me.SaveButton.TabIndex = 23
        Me.SaveButton.Text = "Save Setting"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SelectButton
        '
        Me.SelectButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.Location = New System.Drawing.Point(443, 216)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(198, 43)
        Me.SelectButton.TabIndex = 24
        Me.SelectButton.Text = "Select Setting"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'CurrentPatternName
        '
        Me.CurrentPatternName.Location = New System.Drawing.Point(59, 84)
        Me.CurrentPatternName.Name = "CurrentPatternName"
        Me.CurrentPatternName.Size = New System.Drawing.Size(318, 26)
        Me.CurrentPatternName.TabIndex = 0
        '
        'ResetButton
        '
        Me.ResetButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetButton.Location = New System.Drawing.Point(442, 277)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(198, 43)
        Me.ResetButton.TabIndex = 25
        Me.ResetButton.Text = "Reset All"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'QwikChangeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 635)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.TestButton)
        Me.Controls.Add(Me.HorizontalLine)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.SavedSettingsComboBox)
        Me.Controls.Add(Me.SavedSettingsLabel)
        Me.Controls.Add(Me.CurrentSelectionName)
        Me.Controls.Add(Me.CurrentSelectionNameLabel)
        Me.Controls.Add(Me.CurrentReplaceText)
        Me.Controls.Add(Me.CurrentReplaceLabel)
        Me.Controls.Add(Me.CurrentFindText)
        Me.Controls.Add(Me.CurrentFindLabel)
        Me.Controls.Add(Me.TestStringText)
        Me.Controls.Add(Me.ReplaceTextLabel)
        Me.Controls.Add(Me.CurrentReplaceString)
        Me.Controls.Add(Me.FindTextLabel)
        Me.Controls.Add(Me.CurrentFindString)
        Me.Controls.Add(Me.CurrentPatternLabel)
        Me.Controls.Add(Me.CurrentPatternName)
        Me.Name = "QwikChangeForm"
        Me.Text = "Qwik Change"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CurrentPatternLabel As Label
    Friend WithEvents FindTextLabel As Label
    Friend WithEvents CurrentFindString As TextBox
    Friend WithEvents ReplaceTextLabel As Label
    Friend WithEvents CurrentReplaceString As TextBox
    Friend WithEvents TestStringText As TextBox
    Friend WithEvents CurrentFindLabel As Label
    Friend WithEvents CurrentFindText As Label
    Friend WithEvents CurrentReplaceText As Label
    Friend WithEvents CurrentReplaceLabel As Label
    Friend WithEvents CurrentSelectionName As Label
    Friend WithEvents CurrentSelectionNameLabel As Label
    Friend WithEvents SavedSettingsLabel As Label
    Friend WithEvents SavedSettingsComboBox As ComboBox
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents HorizontalLine As Label
    Friend WithEvents TestButton As Button
    Friend WithEvents OKButton As Button
    Friend WithEvents DeleteButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents SelectButton As Button
    Friend WithEvents CurrentPatternName As TextBox
    Friend WithEvents ResetButton As Button
End Class
