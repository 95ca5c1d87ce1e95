<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Me.lblLookIn = New System.Windows.Forms.Label()
        Me.txtLookIn = New System.Windows.Forms.TextBox()
        Me.btnLookIn = New System.Windows.Forms.Button()
        Me.chkSubDir = New System.Windows.Forms.CheckBox()
        Me.lstCharts = New System.Windows.Forms.ListBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLookIn
        '
        Me.lblLookIn.AutoSize = True
        Me.lblLookIn.Location = New System.Drawing.Point(12, 15)
        Me.lblLookIn.Name = "lblLookIn"
        Me.lblLookIn.TabIndex = 0
        Me.lblLookIn.Text = "Look In:"
        '
        'txtLookIn
        '
        Me.txtLookIn.Location = New System.Drawing.Point(70, 12)
        Me.txtLookIn.Name = "txtLookIn"
        Me.txtLookIn.Size = New System.Drawing.Size(300, 20)
        Me.txtLookIn.TabIndex = 1
        '
        'btnLookIn
        '
        Me.btnLookIn.Location = New System.Drawing.Point(376, 11)
        Me.btnLookIn.Name = "btnLookIn"
        Me.btnLookIn.Size = New System.Drawing.Size(28, 22)
        Me.btnLookIn.TabIndex = 2
        Me.btnLookIn.Text = "..."
        Me.btnLookIn.UseVisualStyleBackColor = True
        '
        'chkSubDir
        '
        Me.chkSubDir.AutoSize = True
        Me.chkSubDir.Location = New System.Drawing.Point(70, 40)
        Me.chkSubDir.Name = "chkSubDir"
        Me.chkSubDir.TabIndex = 3
        Me.chkSubDir.Text = "Include subfolders"
        Me.chkSubDir.UseVisualStyleBackColor = True
        '
        'lstCharts
        '
        Me.lstCharts.HorizontalScrollbar = True
        Me.lstCharts.Location = New System.Drawing.Point(12, 66)
        Me.lstCharts.Name = "lstCharts"
        Me.lstCharts.Size = New System.Drawing.Size(392, 160)
        Me.lstCharts.TabIndex = 4
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(248, 236)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 25)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(329, 236)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 273)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.lstCharts)
        Me.Controls.Add(Me.chkSubDir)
        Me.Controls.Add(Me.btnLookIn)
        Me.Controls.Add(Me.txtLookIn)
        Me.Controls.Add(Me.lblLookIn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.ShowInTaskbar = False
        Me.Text = "Export to PowerPoint"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLookIn As System.Windows.Forms.Label
    Friend WithEvents txtLookIn As System.Windows.Forms.TextBox
    Friend WithEvents btnLookIn As System.Windows.Forms.Button
    Friend WithEvents chkSubDir As System.Windows.Forms.CheckBox
    Friend WithEvents lstCharts As System.Windows.Forms.ListBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
