Partial Public Class pProject
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanelBox = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.mLblProject = New System.Windows.Forms.Label
        Me.mLblRef = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.mLblStartDate = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.mLblEndDate = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.mLblDriver = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.mLblCostFixed = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.mLblCostOH = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.mLblCostWorkstream = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.mLblCostTotal = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.mBtnEditDetails = New System.Windows.Forms.Button
        Me.mPanelDetails = New System.Windows.Forms.Panel
        Me.mPanelMenu = New System.Windows.Forms.Panel
        Me.mLinkReport5 = New System.Windows.Forms.LinkLabel
        Me.mLinkReport4 = New System.Windows.Forms.LinkLabel
        Me.mLinkReport3 = New System.Windows.Forms.LinkLabel
        Me.mLinkProjectPartners = New System.Windows.Forms.LinkLabel
        Me.mLnkModelVars = New System.Windows.Forms.LinkLabel
        Me.mLinkReport1 = New System.Windows.Forms.LinkLabel
        Me.mLinkStage = New System.Windows.Forms.LinkLabel
        Me.mLabelBudget = New System.Windows.Forms.Label
        Me.mLabelSkillSets = New System.Windows.Forms.Label
        Me.mLabelSchedule = New System.Windows.Forms.Label
        Me.mLabelScope = New System.Windows.Forms.Label
        Me.mLinkFixedCosts = New System.Windows.Forms.LinkLabel
        Me.mLinkFTE = New System.Windows.Forms.LinkLabel
        Me.mLinkWorkStream = New System.Windows.Forms.LinkLabel
        Me.mLinkSkills = New System.Windows.Forms.LinkLabel
        Me.mBtnAdd = New System.Windows.Forms.Button
        Me.mBtnDelete = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.mPanelDetails.SuspendLayout()
        Me.mPanelMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelBox
        '
        Me.mPanelBox.AutoScroll = True
        Me.mPanelBox.BackColor = System.Drawing.Color.Wheat
        Me.mPanelBox.Location = New System.Drawing.Point(260, 152)
        Me.mPanelBox.Name = "mPanelBox"
        Me.mPanelBox.Size = New System.Drawing.Size(672, 440)
        Me.mPanelBox.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Project:"
        '
        'mLblProject
        '
        Me.mLblProject.Location = New System.Drawing.Point(80, 8)
        Me.mLblProject.Name = "mLblProject"
        Me.mLblProject.Size = New System.Drawing.Size(200, 23)
        Me.mLblProject.TabIndex = 8
        Me.mLblProject.Text = "Project Name"
        '
        'mLblRef
        '
        Me.mLblRef.Location = New System.Drawing.Point(80, 32)
        Me.mLblRef.Name = "mLblRef"
        Me.mLblRef.Size = New System.Drawing.Size(120, 23)
        Me.mLblRef.TabIndex = 10
        Me.mLblRef.Text = "Reference Number"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Ref#:"
        '
        'mLblStartDate
        '
        Me.mLblStartDate.Location = New System.Drawing.Point(360, 8)
        Me.mLblStartDate.Name = "mLblStartDate"
        Me.mLblStartDate.Size = New System.Drawing.Size(248, 23)
        Me.mLblStartDate.TabIndex = 12
        Me.mLblStartDate.Text = "<Start Date>"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(288, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Start Date:"
        '
        'mLblEndDate
        '
        Me.mLblEndDate.Location = New System.Drawing.Point(360, 32)
        Me.mLblEndDate.Name = "mLblEndDate"
        Me.mLblEndDate.Size = New System.Drawing.Size(248, 23)
        Me.mLblEndDate.TabIndex = 14
        Me.mLblEndDate.Text = "<End Date>"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(288, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "End Date:"
        '
        'mLblDriver
        '
        Me.mLblDriver.Location = New System.Drawing.Point(360, 56)
        Me.mLblDriver.Name = "mLblDriver"
        Me.mLblDriver.Size = New System.Drawing.Size(248, 56)
        Me.mLblDriver.TabIndex = 16
        Me.mLblDriver.Text = "<Driver>"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(288, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 23)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Driver:"
        '
        'mLblCostFixed
        '
        Me.mLblCostFixed.Location = New System.Drawing.Point(720, 56)
        Me.mLblCostFixed.Name = "mLblCostFixed"
        Me.mLblCostFixed.Size = New System.Drawing.Size(200, 24)
        Me.mLblCostFixed.TabIndex = 22
        Me.mLblCostFixed.Text = "<Fixed Costs>"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(624, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 23)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Fixed:"
        '
        'mLblCostOH
        '
        Me.mLblCostOH.Location = New System.Drawing.Point(720, 32)
        Me.mLblCostOH.Name = "mLblCostOH"
        Me.mLblCostOH.Size = New System.Drawing.Size(200, 23)
        Me.mLblCostOH.TabIndex = 20
        Me.mLblCostOH.Text = "<Overhead Costs>"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(624, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 23)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Overhead:"
        '
        'mLblCostWorkstream
        '
        Me.mLblCostWorkstream.Location = New System.Drawing.Point(720, 8)
        Me.mLblCostWorkstream.Name = "mLblCostWorkstream"
        Me.mLblCostWorkstream.Size = New System.Drawing.Size(200, 23)
        Me.mLblCostWorkstream.TabIndex = 18
        Me.mLblCostWorkstream.Text = "<WS Costs>"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(624, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 23)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Work Stream:"
        '
        'mLblCostTotal
        '
        Me.mLblCostTotal.Location = New System.Drawing.Point(720, 80)
        Me.mLblCostTotal.Name = "mLblCostTotal"
        Me.mLblCostTotal.Size = New System.Drawing.Size(200, 24)
        Me.mLblCostTotal.TabIndex = 24
        Me.mLblCostTotal.Text = "<Total Cost>"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(624, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 23)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Total:"
        '
        'mBtnEditDetails
        '
        Me.mBtnEditDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnEditDetails.Location = New System.Drawing.Point(8, 72)
        Me.mBtnEditDetails.Name = "mBtnEditDetails"
        Me.mBtnEditDetails.Size = New System.Drawing.Size(104, 23)
        Me.mBtnEditDetails.TabIndex = 25
        Me.mBtnEditDetails.Text = "Edit"
        '
        'mPanelDetails
        '
        Me.mPanelDetails.BackColor = System.Drawing.Color.Gainsboro
        Me.mPanelDetails.Controls.Add(Me.Button1)
        Me.mPanelDetails.Controls.Add(Me.mBtnEditDetails)
        Me.mPanelDetails.Controls.Add(Me.mLblEndDate)
        Me.mPanelDetails.Controls.Add(Me.mLblProject)
        Me.mPanelDetails.Controls.Add(Me.mLblStartDate)
        Me.mPanelDetails.Controls.Add(Me.Label4)
        Me.mPanelDetails.Controls.Add(Me.mLblDriver)
        Me.mPanelDetails.Controls.Add(Me.mLblCostTotal)
        Me.mPanelDetails.Controls.Add(Me.Label8)
        Me.mPanelDetails.Controls.Add(Me.Label16)
        Me.mPanelDetails.Controls.Add(Me.Label10)
        Me.mPanelDetails.Controls.Add(Me.mLblRef)
        Me.mPanelDetails.Controls.Add(Me.mLblCostOH)
        Me.mPanelDetails.Controls.Add(Me.Label3)
        Me.mPanelDetails.Controls.Add(Me.Label1)
        Me.mPanelDetails.Controls.Add(Me.Label12)
        Me.mPanelDetails.Controls.Add(Me.mLblCostWorkstream)
        Me.mPanelDetails.Controls.Add(Me.Label14)
        Me.mPanelDetails.Controls.Add(Me.Label6)
        Me.mPanelDetails.Controls.Add(Me.mLblCostFixed)
        Me.mPanelDetails.Location = New System.Drawing.Point(0, 0)
        Me.mPanelDetails.Name = "mPanelDetails"
        Me.mPanelDetails.Size = New System.Drawing.Size(932, 112)
        Me.mPanelDetails.TabIndex = 26
        '
        'mPanelMenu
        '
        Me.mPanelMenu.Controls.Add(Me.mLinkReport5)
        Me.mPanelMenu.Controls.Add(Me.mLinkReport4)
        Me.mPanelMenu.Controls.Add(Me.mLinkReport3)
        Me.mPanelMenu.Controls.Add(Me.mLinkProjectPartners)
        Me.mPanelMenu.Controls.Add(Me.mLnkModelVars)
        Me.mPanelMenu.Controls.Add(Me.mLinkReport1)
        Me.mPanelMenu.Controls.Add(Me.mLinkStage)
        Me.mPanelMenu.Controls.Add(Me.mLabelBudget)
        Me.mPanelMenu.Controls.Add(Me.mLabelSkillSets)
        Me.mPanelMenu.Controls.Add(Me.mLabelSchedule)
        Me.mPanelMenu.Controls.Add(Me.mLabelScope)
        Me.mPanelMenu.Controls.Add(Me.mLinkFixedCosts)
        Me.mPanelMenu.Controls.Add(Me.mLinkFTE)
        Me.mPanelMenu.Controls.Add(Me.mLinkWorkStream)
        Me.mPanelMenu.Controls.Add(Me.mLinkSkills)
        Me.mPanelMenu.Location = New System.Drawing.Point(0, 112)
        Me.mPanelMenu.Name = "mPanelMenu"
        Me.mPanelMenu.Size = New System.Drawing.Size(256, 480)
        Me.mPanelMenu.TabIndex = 0
        '
        'mLinkReport5
        '
        Me.mLinkReport5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkReport5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkReport5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkReport5.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkReport5.Location = New System.Drawing.Point(16, 352)
        Me.mLinkReport5.Name = "mLinkReport5"
        Me.mLinkReport5.Size = New System.Drawing.Size(232, 23)
        Me.mLinkReport5.TabIndex = 33
        Me.mLinkReport5.TabStop = True
        Me.mLinkReport5.Text = "Project Partners Summary"
        Me.mLinkReport5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkReport5.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkReport4
        '
        Me.mLinkReport4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkReport4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkReport4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkReport4.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkReport4.Location = New System.Drawing.Point(16, 328)
        Me.mLinkReport4.Name = "mLinkReport4"
        Me.mLinkReport4.Size = New System.Drawing.Size(232, 23)
        Me.mLinkReport4.TabIndex = 32
        Me.mLinkReport4.TabStop = True
        Me.mLinkReport4.Text = "Skill Set Summary by Stage"
        Me.mLinkReport4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkReport4.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkReport3
        '
        Me.mLinkReport3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkReport3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkReport3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkReport3.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkReport3.Location = New System.Drawing.Point(16, 304)
        Me.mLinkReport3.Name = "mLinkReport3"
        Me.mLinkReport3.Size = New System.Drawing.Size(232, 23)
        Me.mLinkReport3.TabIndex = 31
        Me.mLinkReport3.TabStop = True
        Me.mLinkReport3.Text = "Skill Set Detail by Stage"
        Me.mLinkReport3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkReport3.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkProjectPartners
        '
        Me.mLinkProjectPartners.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkProjectPartners.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkProjectPartners.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkProjectPartners.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkProjectPartners.Location = New System.Drawing.Point(16, 96)
        Me.mLinkProjectPartners.Name = "mLinkProjectPartners"
        Me.mLinkProjectPartners.Size = New System.Drawing.Size(232, 23)
        Me.mLinkProjectPartners.TabIndex = 23
        Me.mLinkProjectPartners.TabStop = True
        Me.mLinkProjectPartners.Text = "Project Partners"
        Me.mLinkProjectPartners.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkProjectPartners.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLnkModelVars
        '
        Me.mLnkModelVars.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLnkModelVars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLnkModelVars.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkModelVars.LinkColor = System.Drawing.Color.DarkRed
        Me.mLnkModelVars.Location = New System.Drawing.Point(32, 200)
        Me.mLnkModelVars.Name = "mLnkModelVars"
        Me.mLnkModelVars.Size = New System.Drawing.Size(216, 23)
        Me.mLnkModelVars.TabIndex = 27
        Me.mLnkModelVars.TabStop = True
        Me.mLnkModelVars.Text = "Modeling Variables"
        Me.mLnkModelVars.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLnkModelVars.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkReport1
        '
        Me.mLinkReport1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkReport1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkReport1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkReport1.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkReport1.Location = New System.Drawing.Point(16, 280)
        Me.mLinkReport1.Name = "mLinkReport1"
        Me.mLinkReport1.Size = New System.Drawing.Size(232, 23)
        Me.mLinkReport1.TabIndex = 30
        Me.mLinkReport1.TabStop = True
        Me.mLinkReport1.Text = "Cost Summary by Stage"
        Me.mLinkReport1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkReport1.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkStage
        '
        Me.mLinkStage.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkStage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkStage.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkStage.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkStage.Location = New System.Drawing.Point(16, 40)
        Me.mLinkStage.Name = "mLinkStage"
        Me.mLinkStage.Size = New System.Drawing.Size(232, 23)
        Me.mLinkStage.TabIndex = 20
        Me.mLinkStage.TabStop = True
        Me.mLinkStage.Text = "Stages"
        Me.mLinkStage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkStage.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLabelBudget
        '
        Me.mLabelBudget.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLabelBudget.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelBudget.Location = New System.Drawing.Point(8, 256)
        Me.mLabelBudget.Name = "mLabelBudget"
        Me.mLabelBudget.Size = New System.Drawing.Size(240, 23)
        Me.mLabelBudget.TabIndex = 29
        Me.mLabelBudget.Text = "Cost Analysis"
        '
        'mLabelSkillSets
        '
        Me.mLabelSkillSets.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLabelSkillSets.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelSkillSets.Location = New System.Drawing.Point(8, 72)
        Me.mLabelSkillSets.Name = "mLabelSkillSets"
        Me.mLabelSkillSets.Size = New System.Drawing.Size(240, 23)
        Me.mLabelSkillSets.TabIndex = 21
        Me.mLabelSkillSets.Text = "Project Partners"
        '
        'mLabelSchedule
        '
        Me.mLabelSchedule.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLabelSchedule.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelSchedule.Location = New System.Drawing.Point(8, 16)
        Me.mLabelSchedule.Name = "mLabelSchedule"
        Me.mLabelSchedule.Size = New System.Drawing.Size(240, 23)
        Me.mLabelSchedule.TabIndex = 19
        Me.mLabelSchedule.Text = "Schedule"
        '
        'mLabelScope
        '
        Me.mLabelScope.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLabelScope.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelScope.Location = New System.Drawing.Point(8, 128)
        Me.mLabelScope.Name = "mLabelScope"
        Me.mLabelScope.Size = New System.Drawing.Size(240, 23)
        Me.mLabelScope.TabIndex = 24
        Me.mLabelScope.Text = "Scope"
        '
        'mLinkFixedCosts
        '
        Me.mLinkFixedCosts.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkFixedCosts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkFixedCosts.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkFixedCosts.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkFixedCosts.Location = New System.Drawing.Point(16, 224)
        Me.mLinkFixedCosts.Name = "mLinkFixedCosts"
        Me.mLinkFixedCosts.Size = New System.Drawing.Size(232, 23)
        Me.mLinkFixedCosts.TabIndex = 28
        Me.mLinkFixedCosts.TabStop = True
        Me.mLinkFixedCosts.Text = "Fixed Costs"
        Me.mLinkFixedCosts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkFixedCosts.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkFTE
        '
        Me.mLinkFTE.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkFTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkFTE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkFTE.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkFTE.Location = New System.Drawing.Point(32, 176)
        Me.mLinkFTE.Name = "mLinkFTE"
        Me.mLinkFTE.Size = New System.Drawing.Size(216, 23)
        Me.mLinkFTE.TabIndex = 26
        Me.mLinkFTE.TabStop = True
        Me.mLinkFTE.Text = "Skill Set Detail"
        Me.mLinkFTE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkFTE.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkWorkStream
        '
        Me.mLinkWorkStream.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkWorkStream.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkWorkStream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkWorkStream.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkWorkStream.Location = New System.Drawing.Point(16, 152)
        Me.mLinkWorkStream.Name = "mLinkWorkStream"
        Me.mLinkWorkStream.Size = New System.Drawing.Size(232, 23)
        Me.mLinkWorkStream.TabIndex = 25
        Me.mLinkWorkStream.TabStop = True
        Me.mLinkWorkStream.Text = "Work Streams"
        Me.mLinkWorkStream.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkWorkStream.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkSkills
        '
        Me.mLinkSkills.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLinkSkills.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLinkSkills.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLinkSkills.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkSkills.Location = New System.Drawing.Point(16, 376)
        Me.mLinkSkills.Name = "mLinkSkills"
        Me.mLinkSkills.Size = New System.Drawing.Size(232, 23)
        Me.mLinkSkills.TabIndex = 34
        Me.mLinkSkills.TabStop = True
        Me.mLinkSkills.Text = "Skill Sets"
        Me.mLinkSkills.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkSkills.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mBtnAdd
        '
        Me.mBtnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnAdd.Location = New System.Drawing.Point(264, 120)
        Me.mBtnAdd.Name = "mBtnAdd"
        Me.mBtnAdd.Size = New System.Drawing.Size(88, 23)
        Me.mBtnAdd.TabIndex = 26
        Me.mBtnAdd.Text = "Add"
        '
        'mBtnDelete
        '
        Me.mBtnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnDelete.Location = New System.Drawing.Point(360, 120)
        Me.mBtnDelete.Name = "mBtnDelete"
        Me.mBtnDelete.Size = New System.Drawing.Size(88, 23)
        Me.mBtnDelete.TabIndex = 27
        Me.mBtnDelete.Text = "Remove"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(128, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Export Project"
        '
        'pProject
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.mBtnDelete)
        Me.Controls.Add(Me.mPanelBox)
        Me.Controls.Add(Me.mPanelDetails)
        Me.Controls.Add(Me.mPanelMenu)
        Me.Controls.Add(Me.mBtnAdd)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "pProject"
        Me.Size = New System.Drawing.Size(940, 640)
        Me.mPanelDetails.ResumeLayout(False)
        Me.mPanelMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mLblProject As System.Windows.Forms.Label
    Friend WithEvents mLblRef As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents mBtnEditDetails As System.Windows.Forms.Button
    Friend WithEvents mLblStartDate As System.Windows.Forms.Label
    Friend WithEvents mLblEndDate As System.Windows.Forms.Label
    Friend WithEvents mLblDriver As System.Windows.Forms.Label
    Friend WithEvents mLblCostFixed As System.Windows.Forms.Label
    Friend WithEvents mLblCostOH As System.Windows.Forms.Label
    Friend WithEvents mLblCostWorkstream As System.Windows.Forms.Label
    Friend WithEvents mLblCostTotal As System.Windows.Forms.Label
    Friend WithEvents mPanelDetails As System.Windows.Forms.Panel
    Friend WithEvents mPanelMenu As System.Windows.Forms.Panel
    Friend WithEvents mLinkReport5 As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkReport4 As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkReport3 As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkProjectPartners As System.Windows.Forms.LinkLabel
    Friend WithEvents mLnkModelVars As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkReport1 As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkStage As System.Windows.Forms.LinkLabel
    Friend WithEvents mLabelBudget As System.Windows.Forms.Label
    Friend WithEvents mLabelSkillSets As System.Windows.Forms.Label
    Friend WithEvents mLabelSchedule As System.Windows.Forms.Label
    Friend WithEvents mLabelScope As System.Windows.Forms.Label
    Friend WithEvents mLinkFixedCosts As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkFTE As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkWorkStream As System.Windows.Forms.LinkLabel
    Friend WithEvents mLinkSkills As System.Windows.Forms.LinkLabel
    Friend WithEvents mPanelBox As System.Windows.Forms.Panel
    Friend WithEvents mBtnAdd As System.Windows.Forms.Button
    Friend WithEvents mBtnDelete As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
