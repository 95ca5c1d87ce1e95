<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.cbProfile = New TaskReview2020.BorderedComboBox()
        Me.lblTemplateLoc = New System.Windows.Forms.Label()
        Me.txtTemplateLoc = New System.Windows.Forms.TextBox()
        Me.lblSaveLoc = New System.Windows.Forms.Label()
        Me.txtSaveLoc = New System.Windows.Forms.TextBox()
        Me.lblMSIDField = New System.Windows.Forms.Label()
        Me.cbMSIDField = New TaskReview2020.BorderedComboBox()
        Me.lblIPTField = New System.Windows.Forms.Label()
        Me.cbIPTField = New TaskReview2020.BorderedComboBox()
        Me.lblTargetField = New System.Windows.Forms.Label()
        Me.cbTargetField = New TaskReview2020.BorderedComboBox()
        Me.lblFloatField = New System.Windows.Forms.Label()
        Me.cbFloatField = New TaskReview2020.BorderedComboBox()
        Me.lblEmptyTextField = New System.Windows.Forms.Label()
        Me.cbEmptyTextField = New TaskReview2020.BorderedComboBox()
        Me.lblEmptyNumberField = New System.Windows.Forms.Label()
        Me.cbEmptyNumberField = New TaskReview2020.BorderedComboBox()
        Me.lblCAMPercField = New System.Windows.Forms.Label()
        Me.cbCAMPercField = New TaskReview2020.BorderedComboBox()
        Me.lblProgressType = New System.Windows.Forms.Label()
        Me.cbProgressType = New TaskReview2020.BorderedComboBox()
        Me.lblThresh_Impact = New System.Windows.Forms.Label()
        Me.txtThresh_Impact = New System.Windows.Forms.TextBox()
        Me.lblThresh_Risk = New System.Windows.Forms.Label()
        Me.txtThresh_Risk = New System.Windows.Forms.TextBox()
        Me.btnTemplateLoc = New System.Windows.Forms.Button()
        Me.btnSaveLoc = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnMakeDefault = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblProfile
        '
        Me.lblProfile.AutoSize = True
        Me.lblProfile.Location = New System.Drawing.Point(12, 18)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.TabIndex = 0
        Me.lblProfile.Text = "Settings Profile:"
        '
        'cbProfile
        '
        Me.cbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfile.Location = New System.Drawing.Point(170, 15)
        Me.cbProfile.Name = "cbProfile"
        Me.cbProfile.Size = New System.Drawing.Size(230, 21)
        Me.cbProfile.TabIndex = 1
        '
        'lblTemplateLoc
        '
        Me.lblTemplateLoc.AutoSize = True
        Me.lblTemplateLoc.Location = New System.Drawing.Point(12, 46)
        Me.lblTemplateLoc.Name = "lblTemplateLoc"
        Me.lblTemplateLoc.TabIndex = 2
        Me.lblTemplateLoc.Text = "Template Folder:"
        '
        'txtTemplateLoc
        '
        Me.txtTemplateLoc.Location = New System.Drawing.Point(170, 43)
        Me.txtTemplateLoc.Name = "txtTemplateLoc"
        Me.txtTemplateLoc.Size = New System.Drawing.Size(196, 21)
        Me.txtTemplateLoc.TabIndex = 3
        '
        'btnTemplateLoc
        '
        Me.btnTemplateLoc.Location = New System.Drawing.Point(372, 43)
        Me.btnTemplateLoc.Name = "btnTemplateLoc"
        Me.btnTemplateLoc.Size = New System.Drawing.Size(28, 21)
        Me.btnTemplateLoc.TabIndex = 4
        Me.btnTemplateLoc.Text = "..."
        Me.btnTemplateLoc.UseVisualStyleBackColor = True
        '
        'lblSaveLoc
        '
        Me.lblSaveLoc.AutoSize = True
        Me.lblSaveLoc.Location = New System.Drawing.Point(12, 74)
        Me.lblSaveLoc.Name = "lblSaveLoc"
        Me.lblSaveLoc.TabIndex = 5
        Me.lblSaveLoc.Text = "Save Folder:"
        '
        'txtSaveLoc
        '
        Me.txtSaveLoc.Location = New System.Drawing.Point(170, 71)
        Me.txtSaveLoc.Name = "txtSaveLoc"
        Me.txtSaveLoc.Size = New System.Drawing.Size(196, 21)
        Me.txtSaveLoc.TabIndex = 6
        '
        'btnSaveLoc
        '
        Me.btnSaveLoc.Location = New System.Drawing.Point(372, 71)
        Me.btnSaveLoc.Name = "btnSaveLoc"
        Me.btnSaveLoc.Size = New System.Drawing.Size(28, 21)
        Me.btnSaveLoc.TabIndex = 7
        Me.btnSaveLoc.Text = "..."
        Me.btnSaveLoc.UseVisualStyleBackColor = True
        '
        'lblMSIDField
        '
        Me.lblMSIDField.AutoSize = True
        Me.lblMSIDField.Location = New System.Drawing.Point(12, 102)
        Me.lblMSIDField.Name = "lblMSIDField"
        Me.lblMSIDField.TabIndex = 8
        Me.lblMSIDField.Text = "Milestone ID Field:"
        '
        'cbMSIDField
        '
        Me.cbMSIDField.Location = New System.Drawing.Point(170, 99)
        Me.cbMSIDField.Name = "cbMSIDField"
        Me.cbMSIDField.Size = New System.Drawing.Size(230, 21)
        Me.cbMSIDField.TabIndex = 9
        '
        'lblIPTField
        '
        Me.lblIPTField.AutoSize = True
        Me.lblIPTField.Location = New System.Drawing.Point(12, 130)
        Me.lblIPTField.Name = "lblIPTField"
        Me.lblIPTField.TabIndex = 10
        Me.lblIPTField.Text = "IPT / Organization Field:"
        '
        'cbIPTField
        '
        Me.cbIPTField.Location = New System.Drawing.Point(170, 127)
        Me.cbIPTField.Name = "cbIPTField"
        Me.cbIPTField.Size = New System.Drawing.Size(230, 21)
        Me.cbIPTField.TabIndex = 11
        '
        'lblTargetField
        '
        Me.lblTargetField.AutoSize = True
        Me.lblTargetField.Location = New System.Drawing.Point(12, 158)
        Me.lblTargetField.Name = "lblTargetField"
        Me.lblTargetField.TabIndex = 12
        Me.lblTargetField.Text = "Target Date Field:"
        '
        'cbTargetField
        '
        Me.cbTargetField.Location = New System.Drawing.Point(170, 155)
        Me.cbTargetField.Name = "cbTargetField"
        Me.cbTargetField.Size = New System.Drawing.Size(230, 21)
        Me.cbTargetField.TabIndex = 13
        '
        'lblFloatField
        '
        Me.lblFloatField.AutoSize = True
        Me.lblFloatField.Location = New System.Drawing.Point(12, 186)
        Me.lblFloatField.Name = "lblFloatField"
        Me.lblFloatField.TabIndex = 14
        Me.lblFloatField.Text = "Calculated Float Field:"
        '
        'cbFloatField
        '
        Me.cbFloatField.Location = New System.Drawing.Point(170, 183)
        Me.cbFloatField.Name = "cbFloatField"
        Me.cbFloatField.Size = New System.Drawing.Size(230, 21)
        Me.cbFloatField.TabIndex = 15
        '
        'lblEmptyTextField
        '
        Me.lblEmptyTextField.AutoSize = True
        Me.lblEmptyTextField.Location = New System.Drawing.Point(12, 214)
        Me.lblEmptyTextField.Name = "lblEmptyTextField"
        Me.lblEmptyTextField.TabIndex = 16
        Me.lblEmptyTextField.Text = "Hand-off Text Field:"
        '
        'cbEmptyTextField
        '
        Me.cbEmptyTextField.Location = New System.Drawing.Point(170, 211)
        Me.cbEmptyTextField.Name = "cbEmptyTextField"
        Me.cbEmptyTextField.Size = New System.Drawing.Size(230, 21)
        Me.cbEmptyTextField.TabIndex = 17
        '
        'lblEmptyNumberField
        '
        Me.lblEmptyNumberField.AutoSize = True
        Me.lblEmptyNumberField.Location = New System.Drawing.Point(12, 242)
        Me.lblEmptyNumberField.Name = "lblEmptyNumberField"
        Me.lblEmptyNumberField.TabIndex = 18
        Me.lblEmptyNumberField.Text = "Unused Number Field:"
        '
        'cbEmptyNumberField
        '
        Me.cbEmptyNumberField.Location = New System.Drawing.Point(170, 239)
        Me.cbEmptyNumberField.Name = "cbEmptyNumberField"
        Me.cbEmptyNumberField.Size = New System.Drawing.Size(230, 21)
        Me.cbEmptyNumberField.TabIndex = 19
        '
        'lblCAMPercField
        '
        Me.lblCAMPercField.AutoSize = True
        Me.lblCAMPercField.Location = New System.Drawing.Point(12, 270)
        Me.lblCAMPercField.Name = "lblCAMPercField"
        Me.lblCAMPercField.TabIndex = 20
        Me.lblCAMPercField.Text = "CAM % Complete Field:"
        '
        'cbCAMPercField
        '
        Me.cbCAMPercField.Location = New System.Drawing.Point(170, 267)
        Me.cbCAMPercField.Name = "cbCAMPercField"
        Me.cbCAMPercField.Size = New System.Drawing.Size(230, 21)
        Me.cbCAMPercField.TabIndex = 21
        '
        'lblProgressType
        '
        Me.lblProgressType.AutoSize = True
        Me.lblProgressType.Location = New System.Drawing.Point(12, 298)
        Me.lblProgressType.Name = "lblProgressType"
        Me.lblProgressType.TabIndex = 22
        Me.lblProgressType.Text = "Progress Method:"
        '
        'cbProgressType
        '
        Me.cbProgressType.Location = New System.Drawing.Point(170, 295)
        Me.cbProgressType.Name = "cbProgressType"
        Me.cbProgressType.Size = New System.Drawing.Size(230, 21)
        Me.cbProgressType.TabIndex = 23
        '
        'lblThresh_Impact
        '
        Me.lblThresh_Impact.AutoSize = True
        Me.lblThresh_Impact.Location = New System.Drawing.Point(12, 326)
        Me.lblThresh_Impact.Name = "lblThresh_Impact"
        Me.lblThresh_Impact.TabIndex = 24
        Me.lblThresh_Impact.Text = "Milestone Impact Threshold:"
        '
        'txtThresh_Impact
        '
        Me.txtThresh_Impact.Location = New System.Drawing.Point(170, 323)
        Me.txtThresh_Impact.Name = "txtThresh_Impact"
        Me.txtThresh_Impact.Size = New System.Drawing.Size(230, 21)
        Me.txtThresh_Impact.TabIndex = 25
        '
        'lblThresh_Risk
        '
        Me.lblThresh_Risk.AutoSize = True
        Me.lblThresh_Risk.Location = New System.Drawing.Point(12, 354)
        Me.lblThresh_Risk.Name = "lblThresh_Risk"
        Me.lblThresh_Risk.TabIndex = 26
        Me.lblThresh_Risk.Text = "Tasks at Risk Threshold:"
        '
        'txtThresh_Risk
        '
        Me.txtThresh_Risk.Location = New System.Drawing.Point(170, 351)
        Me.txtThresh_Risk.Name = "txtThresh_Risk"
        Me.txtThresh_Risk.Size = New System.Drawing.Size(230, 21)
        Me.txtThresh_Risk.TabIndex = 27
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 389)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(74, 25)
        Me.btnSave.TabIndex = 28
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(90, 389)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(74, 25)
        Me.btnSaveAs.TabIndex = 29
        Me.btnSaveAs.Text = "Save As"
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(168, 389)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(74, 25)
        Me.btnDelete.TabIndex = 30
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnMakeDefault
        '
        Me.btnMakeDefault.Location = New System.Drawing.Point(246, 389)
        Me.btnMakeDefault.Name = "btnMakeDefault"
        Me.btnMakeDefault.Size = New System.Drawing.Size(74, 25)
        Me.btnMakeDefault.TabIndex = 31
        Me.btnMakeDefault.Text = "Make Default"
        Me.btnMakeDefault.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(324, 389)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(74, 25)
        Me.btnClose.TabIndex = 32
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 426)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMakeDefault)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnSaveLoc)
        Me.Controls.Add(Me.btnTemplateLoc)
        Me.Controls.Add(Me.txtThresh_Risk)
        Me.Controls.Add(Me.lblThresh_Risk)
        Me.Controls.Add(Me.txtThresh_Impact)
        Me.Controls.Add(Me.lblThresh_Impact)
        Me.Controls.Add(Me.cbProgressType)
        Me.Controls.Add(Me.lblProgressType)
        Me.Controls.Add(Me.cbCAMPercField)
        Me.Controls.Add(Me.lblCAMPercField)
        Me.Controls.Add(Me.cbEmptyNumberField)
        Me.Controls.Add(Me.lblEmptyNumberField)
        Me.Controls.Add(Me.cbEmptyTextField)
        Me.Controls.Add(Me.lblEmptyTextField)
        Me.Controls.Add(Me.cbFloatField)
        Me.Controls.Add(Me.lblFloatField)
        Me.Controls.Add(Me.cbTargetField)
        Me.Controls.Add(Me.lblTargetField)
        Me.Controls.Add(Me.cbIPTField)
        Me.Controls.Add(Me.lblIPTField)
        Me.Controls.Add(Me.cbMSIDField)
        Me.Controls.Add(Me.lblMSIDField)
        Me.Controls.Add(Me.txtSaveLoc)
        Me.Controls.Add(Me.lblSaveLoc)
        Me.Controls.Add(Me.txtTemplateLoc)
        Me.Controls.Add(Me.lblTemplateLoc)
        Me.Controls.Add(Me.cbProfile)
        Me.Controls.Add(Me.lblProfile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents cbProfile As BorderedComboBox
    Friend WithEvents lblTemplateLoc As System.Windows.Forms.Label
    Friend WithEvents txtTemplateLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblSaveLoc As System.Windows.Forms.Label
    Friend WithEvents txtSaveLoc As System.Windows.Forms.TextBox
    Friend WithEvents lblMSIDField As System.Windows.Forms.Label
    Friend WithEvents cbMSIDField As BorderedComboBox
    Friend WithEvents lblIPTField As System.Windows.Forms.Label
    Friend WithEvents cbIPTField As BorderedComboBox
    Friend WithEvents lblTargetField As System.Windows.Forms.Label
    Friend WithEvents cbTargetField As BorderedComboBox
    Friend WithEvents lblFloatField As System.Windows.Forms.Label
    Friend WithEvents cbFloatField As BorderedComboBox
    Friend WithEvents lblEmptyTextField As System.Windows.Forms.Label
    Friend WithEvents cbEmptyTextField As BorderedComboBox
    Friend WithEvents lblEmptyNumberField As System.Windows.Forms.Label
    Friend WithEvents cbEmptyNumberField As BorderedComboBox
    Friend WithEvents lblCAMPercField As System.Windows.Forms.Label
    Friend WithEvents cbCAMPercField As BorderedComboBox
    Friend WithEvents lblProgressType As System.Windows.Forms.Label
    Friend WithEvents cbProgressType As BorderedComboBox
    Friend WithEvents lblThresh_Impact As System.Windows.Forms.Label
    Friend WithEvents txtThresh_Impact As System.Windows.Forms.TextBox
    Friend WithEvents lblThresh_Risk As System.Windows.Forms.Label
    Friend WithEvents txtThresh_Risk As System.Windows.Forms.TextBox
    Friend WithEvents btnTemplateLoc As System.Windows.Forms.Button
    Friend WithEvents btnSaveLoc As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnMakeDefault As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
