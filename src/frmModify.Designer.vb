<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModify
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModify))
        Me.cmdOK = New C1.Win.C1Input.C1Button()
        Me.cmdCancel = New C1.Win.C1Input.C1Button()
        Me.grpMissiveDetails = New System.Windows.Forms.GroupBox()
        Me.cmdChooseTo = New C1.Win.C1Input.C1Button()
        Me.lblMissiveFrequency2 = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.txtMissiveFrequency = New C1.Win.C1Input.C1TextBox()
        Me.lblMissiveFrequency1 = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.lblMissiveSubject = New System.Windows.Forms.Label()
        Me.txtMissiveSubject = New C1.Win.C1Input.C1TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMissiveTo = New C1.Win.C1Input.C1TextBox()
        Me.lblMissiveTo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMissiveDetails.SuspendLayout()
        CType(Me.cmdChooseTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMissiveFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMissiveSubject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMissiveTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(301, 164)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 22)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(407, 164)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 22)
        Me.cmdCancel.TabIndex = 17
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'grpMissiveDetails
        '
        Me.grpMissiveDetails.Controls.Add(Me.txtMissiveFrequency)
        Me.grpMissiveDetails.Controls.Add(Me.cmdChooseTo)
        Me.grpMissiveDetails.Controls.Add(Me.lblMissiveFrequency2)
        Me.grpMissiveDetails.Controls.Add(Me.lblMissiveFrequency1)
        Me.grpMissiveDetails.Controls.Add(Me.lblMissiveSubject)
        Me.grpMissiveDetails.Controls.Add(Me.txtMissiveSubject)
        Me.grpMissiveDetails.Controls.Add(Me.Label2)
        Me.grpMissiveDetails.Controls.Add(Me.txtMissiveTo)
        Me.grpMissiveDetails.Controls.Add(Me.lblMissiveTo)
        Me.grpMissiveDetails.Location = New System.Drawing.Point(12, 14)
        Me.grpMissiveDetails.Name = "grpMissiveDetails"
        Me.grpMissiveDetails.Size = New System.Drawing.Size(498, 136)
        Me.grpMissiveDetails.TabIndex = 18
        Me.grpMissiveDetails.TabStop = False
        Me.grpMissiveDetails.Text = "Missive Details"
        '
        'cmdChooseTo
        '
        Me.cmdChooseTo.Location = New System.Drawing.Point(405, 25)
        Me.cmdChooseTo.Name = "cmdChooseTo"
        Me.cmdChooseTo.Size = New System.Drawing.Size(70, 22)
        Me.cmdChooseTo.TabIndex = 29
        Me.cmdChooseTo.Text = "To..."
        Me.ToolTip1.SetToolTip(Me.cmdChooseTo, "Open address book.")
        Me.cmdChooseTo.UseVisualStyleBackColor = True
        Me.cmdChooseTo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdChooseTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'lblMissiveFrequency2
        '
        Me.lblMissiveFrequency2.Location = New System.Drawing.Point(160, 100)
        Me.lblMissiveFrequency2.Name = "lblMissiveFrequency2"
        Me.lblMissiveFrequency2.Size = New System.Drawing.Size(51, 20)
        Me.lblMissiveFrequency2.TabIndex = 28
        Me.lblMissiveFrequency2.Text = "minutes"
        Me.lblMissiveFrequency2.UseMnemonic = True
        '
        'txtMissiveFrequency
        '
        Me.txtMissiveFrequency.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtMissiveFrequency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMissiveFrequency.Location = New System.Drawing.Point(118, 100)
        Me.txtMissiveFrequency.Name = "txtMissiveFrequency"
        Me.txtMissiveFrequency.Size = New System.Drawing.Size(36, 18)
        Me.txtMissiveFrequency.TabIndex = 27
        Me.txtMissiveFrequency.Tag = Nothing
        Me.txtMissiveFrequency.TextDetached = True
        Me.ToolTip1.SetToolTip(Me.txtMissiveFrequency, "Takes action after the set number of minutes.")
        '
        'lblMissiveFrequency1
        '
        Me.lblMissiveFrequency1.Location = New System.Drawing.Point(29, 100)
        Me.lblMissiveFrequency1.Name = "lblMissiveFrequency1"
        Me.lblMissiveFrequency1.Size = New System.Drawing.Size(125, 20)
        Me.lblMissiveFrequency1.TabIndex = 26
        Me.lblMissiveFrequency1.Text = "Take action after"
        Me.lblMissiveFrequency1.UseMnemonic = True
        '
        'lblMissiveSubject
        '
        Me.lblMissiveSubject.AutoSize = True
        Me.lblMissiveSubject.Location = New System.Drawing.Point(26, 62)
        Me.lblMissiveSubject.Name = "lblMissiveSubject"
        Me.lblMissiveSubject.Size = New System.Drawing.Size(46, 13)
        Me.lblMissiveSubject.TabIndex = 25
        Me.lblMissiveSubject.Text = "Subject:"
        '
        'txtMissiveSubject
        '
        Me.txtMissiveSubject.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtMissiveSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMissiveSubject.Enabled = False
        Me.txtMissiveSubject.Location = New System.Drawing.Point(79, 59)
        Me.txtMissiveSubject.Name = "txtMissiveSubject"
        Me.txtMissiveSubject.Size = New System.Drawing.Size(397, 18)
        Me.txtMissiveSubject.TabIndex = 24
        Me.txtMissiveSubject.Tag = Nothing
        Me.txtMissiveSubject.TextDetached = True
        Me.ToolTip1.SetToolTip(Me.txtMissiveSubject, "Note that the subject is hardcoded.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(453, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "To:"
        '
        'txtMissiveTo
        '
        Me.txtMissiveTo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtMissiveTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMissiveTo.Location = New System.Drawing.Point(79, 28)
        Me.txtMissiveTo.Name = "txtMissiveTo"
        Me.txtMissiveTo.Size = New System.Drawing.Size(315, 18)
        Me.txtMissiveTo.TabIndex = 22
        Me.txtMissiveTo.Tag = Nothing
        Me.txtMissiveTo.TextDetached = True
        Me.ToolTip1.SetToolTip(Me.txtMissiveTo, "The email address that Mail Beat will be checking.")
        '
        'lblMissiveTo
        '
        Me.lblMissiveTo.AutoSize = True
        Me.lblMissiveTo.Location = New System.Drawing.Point(46, 30)
        Me.lblMissiveTo.Name = "lblMissiveTo"
        Me.lblMissiveTo.Size = New System.Drawing.Size(23, 13)
        Me.lblMissiveTo.TabIndex = 0
        Me.lblMissiveTo.Text = "To:"
        '
        'frmModify
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(524, 202)
        Me.Controls.Add(Me.grpMissiveDetails)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Edit Mailbeat Missive"
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMissiveDetails.ResumeLayout(False)
        Me.grpMissiveDetails.PerformLayout()
        CType(Me.cmdChooseTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMissiveFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMissiveSubject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMissiveTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As C1.Win.C1Input.C1Button
    Friend WithEvents cmdCancel As C1.Win.C1Input.C1Button
    Friend WithEvents grpMissiveDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblMissiveFrequency2 As C1.Win.C1SuperTooltip.C1SuperLabel
    Friend WithEvents txtMissiveFrequency As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblMissiveFrequency1 As C1.Win.C1SuperTooltip.C1SuperLabel
    Friend WithEvents lblMissiveSubject As System.Windows.Forms.Label
    Friend WithEvents txtMissiveSubject As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMissiveTo As C1.Win.C1Input.C1TextBox
    Friend WithEvents lblMissiveTo As System.Windows.Forms.Label
    Friend WithEvents cmdChooseTo As C1.Win.C1Input.C1Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
