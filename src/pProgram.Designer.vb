Partial Class pProgram
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents mLblProgram As System.Windows.Forms.Label
    Friend WithEvents mAddProgram As System.Windows.Forms.LinkLabel
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mLblDescription As System.Windows.Forms.Label
    Friend WithEvents mLblStartDate As System.Windows.Forms.Label
    Friend WithEvents mLblEndDate As System.Windows.Forms.Label
    Friend WithEvents mLblCost As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mAddSkillSet As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mPanelSkill As System.Windows.Forms.Panel
    Friend WithEvents mLnkEditSSType As System.Windows.Forms.LinkLabel
    Friend WithEvents mLnkMergeSkillsets As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mAddProgram = New System.Windows.Forms.LinkLabel
        Me.mLblProgram = New System.Windows.Forms.Label
        Me.mLblDescription = New System.Windows.Forms.Label
        Me.mLblStartDate = New System.Windows.Forms.Label
        Me.mLblEndDate = New System.Windows.Forms.Label
        Me.mLblCost = New System.Windows.Forms.Label
        Me.mPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.mPanelSkill = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.mAddSkillSet = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.mLnkEditSSType = New System.Windows.Forms.LinkLabel
        Me.mLnkMergeSkillsets = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mAddProgram
        '
        Me.mAddProgram.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mAddProgram.Location = New System.Drawing.Point(16, 304)
        Me.mAddProgram.Name = "mAddProgram"
        Me.mAddProgram.Size = New System.Drawing.Size(224, 23)
        Me.mAddProgram.TabIndex = 0
        Me.mAddProgram.TabStop = True
        Me.mAddProgram.Text = "Add New Project"
        '
        'mLblProgram
        '
        Me.mLblProgram.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblProgram.Location = New System.Drawing.Point(16, 16)
        Me.mLblProgram.Name = "mLblProgram"
        Me.mLblProgram.Size = New System.Drawing.Size(224, 23)
        Me.mLblProgram.TabIndex = 1
        Me.mLblProgram.Text = "Program"
        '
        'mLblDescription
        '
        Me.mLblDescription.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDescription.Location = New System.Drawing.Point(240, 16)
        Me.mLblDescription.Name = "mLblDescription"
        Me.mLblDescription.Size = New System.Drawing.Size(224, 23)
        Me.mLblDescription.TabIndex = 2
        Me.mLblDescription.Text = "Description"
        '
        'mLblStartDate
        '
        Me.mLblStartDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStartDate.Location = New System.Drawing.Point(464, 16)
        Me.mLblStartDate.Name = "mLblStartDate"
        Me.mLblStartDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblStartDate.TabIndex = 3
        Me.mLblStartDate.Text = "Start Date"
        '
        'mLblEndDate
        '
        Me.mLblEndDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblEndDate.Location = New System.Drawing.Point(592, 16)
        Me.mLblEndDate.Name = "mLblEndDate"
        Me.mLblEndDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblEndDate.TabIndex = 4
        Me.mLblEndDate.Text = "End  Date"
        '
        'mLblCost
        '
        Me.mLblCost.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCost.Location = New System.Drawing.Point(720, 16)
        Me.mLblCost.Name = "mLblCost"
        Me.mLblCost.Size = New System.Drawing.Size(128, 23)
        Me.mLblCost.TabIndex = 5
        Me.mLblCost.Text = "Cost"
        '
        'mPanel
        '
        Me.mPanel.AutoScroll = True
        Me.mPanel.Location = New System.Drawing.Point(8, 72)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(920, 224)
        Me.mPanel.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(728, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 23)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Cost"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(592, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "End  Date"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(456, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 23)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Start Date"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(16, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(432, 23)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Project"
        '
        'mPanelSkill
        '
        Me.mPanelSkill.AutoScroll = True
        Me.mPanelSkill.Location = New System.Drawing.Point(8, 360)
        Me.mPanelSkill.Name = "mPanelSkill"
        Me.mPanelSkill.Size = New System.Drawing.Size(920, 224)
        Me.mPanelSkill.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(608, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 23)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "FTE Capacity"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(472, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 23)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Rate / Hour"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(336, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 23)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Overhead %"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(16, 336)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(312, 23)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Skill Set"
        '
        'mAddSkillSet
        '
        Me.mAddSkillSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mAddSkillSet.Location = New System.Drawing.Point(16, 592)
        Me.mAddSkillSet.Name = "mAddSkillSet"
        Me.mAddSkillSet.Size = New System.Drawing.Size(224, 23)
        Me.mAddSkillSet.TabIndex = 16
        Me.mAddSkillSet.TabStop = True
        Me.mAddSkillSet.Text = "Add New Skill Set"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(744, 336)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 23)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Skill Set Type"
        '
        'mLnkEditSSType
        '
        Me.mLnkEditSSType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkEditSSType.Location = New System.Drawing.Point(248, 592)
        Me.mLnkEditSSType.Name = "mLnkEditSSType"
        Me.mLnkEditSSType.Size = New System.Drawing.Size(224, 23)
        Me.mLnkEditSSType.TabIndex = 18
        Me.mLnkEditSSType.TabStop = True
        Me.mLnkEditSSType.Text = "Edit Skill Set Types"
        '
        'mLnkMergeSkillsets
        '
        Me.mLnkMergeSkillsets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkMergeSkillsets.Location = New System.Drawing.Point(480, 592)
        Me.mLnkMergeSkillsets.Name = "mLnkMergeSkillsets"
        Me.mLnkMergeSkillsets.Size = New System.Drawing.Size(224, 23)
        Me.mLnkMergeSkillsets.TabIndex = 19
        Me.mLnkMergeSkillsets.TabStop = True
        Me.mLnkMergeSkillsets.Text = "Merge Skill Sets"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(864, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 23)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Edit"
        '
        'pProgram
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.mLnkMergeSkillsets)
        Me.Controls.Add(Me.mLnkEditSSType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.mAddSkillSet)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.mPanel)
        Me.Controls.Add(Me.mLblCost)
        Me.Controls.Add(Me.mLblEndDate)
        Me.Controls.Add(Me.mLblStartDate)
        Me.Controls.Add(Me.mLblDescription)
        Me.Controls.Add(Me.mLblProgram)
        Me.Controls.Add(Me.mAddProgram)
        Me.Controls.Add(Me.mPanelSkill)
        Me.Name = "pProgram"
        Me.Size = New System.Drawing.Size(940, 640)
        Me.ResumeLayout(False)

    End Sub

End Class
