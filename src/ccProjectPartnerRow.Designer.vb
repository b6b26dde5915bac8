Partial Class ccProjectPartnerRow
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents mProjectPartnerLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents mCmbSkillset As System.Windows.Forms.ComboBox
    Friend WithEvents mTxtRate As System.Windows.Forms.TextBox
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mCheckbox As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.mProjectPartnerLabel = New System.Windows.Forms.LinkLabel
        Me.mCheckbox = New System.Windows.Forms.CheckBox
        Me.mCmbSkillset = New System.Windows.Forms.ComboBox
        Me.mTxtRate = New System.Windows.Forms.TextBox
        Me.mPanel = New System.Windows.Forms.Panel
        Me.mPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(0, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(72, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Test  TEst"
        '
        'mProjectPartnerLabel
        '
        Me.mProjectPartnerLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mProjectPartnerLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mProjectPartnerLabel.LinkColor = System.Drawing.Color.DarkRed
        Me.mProjectPartnerLabel.Location = New System.Drawing.Point(32, 0)
        Me.mProjectPartnerLabel.Name = "mProjectPartnerLabel"
        Me.mProjectPartnerLabel.Size = New System.Drawing.Size(176, 23)
        Me.mProjectPartnerLabel.TabIndex = 0
        Me.mProjectPartnerLabel.TabStop = True
        Me.mProjectPartnerLabel.Text = "Project Partner Name"
        Me.mProjectPartnerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mProjectPartnerLabel.UseMnemonic = False
        Me.mProjectPartnerLabel.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mCheckbox
        '
        Me.mCheckbox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mCheckbox.Location = New System.Drawing.Point(8, 0)
        Me.mCheckbox.Name = "mCheckbox"
        Me.mCheckbox.Size = New System.Drawing.Size(24, 24)
        Me.mCheckbox.TabIndex = 1
        '
        'mCmbSkillset
        '
        Me.mCmbSkillset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbSkillset.Location = New System.Drawing.Point(224, 0)
        Me.mCmbSkillset.Name = "mCmbSkillset"
        Me.mCmbSkillset.Size = New System.Drawing.Size(160, 21)
        Me.mCmbSkillset.TabIndex = 2
        '
        'mTxtRate
        '
        Me.mTxtRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtRate.Location = New System.Drawing.Point(392, 0)
        Me.mTxtRate.Name = "mTxtRate"
        Me.mTxtRate.TabIndex = 3
        Me.mTxtRate.Text = ""
        '
        'mPanel
        '
        Me.mPanel.Controls.Add(Me.mCheckbox)
        Me.mPanel.Controls.Add(Me.mProjectPartnerLabel)
        Me.mPanel.Controls.Add(Me.mCmbSkillset)
        Me.mPanel.Controls.Add(Me.mTxtRate)
        Me.mPanel.Location = New System.Drawing.Point(0, 0)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(552, 23)
        Me.mPanel.TabIndex = 4
        '
        'ccProjectPartnerRow
        '
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccProjectPartnerRow"
        Me.Size = New System.Drawing.Size(624, 23)
        Me.mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
