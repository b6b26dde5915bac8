<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fWPSkillSet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mLblStage As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mLblWorkStream As System.Windows.Forms.Label
    Friend WithEvents mBtnSave As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mTxtTotalPercent As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fWPSkillSet))
        Me.mLblStage = New System.Windows.Forms.Label()
        Me.mLblSkil = New System.Windows.Forms.Label()
        Me.mLblWorkStream = New System.Windows.Forms.Label()
        Me.mLblPercetn = New System.Windows.Forms.Label()
        Me.mPanel = New System.Windows.Forms.Panel()
        Me.mPanelSample = New System.Windows.Forms.Panel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.mBtnSave = New System.Windows.Forms.Button()
        Me.mBtnCancel = New System.Windows.Forms.Button()
        Me.mTxtTotalPercent = New System.Windows.Forms.TextBox()
        Me.mLblWP = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mPanel.SuspendLayout()
        Me.mPanelSample.SuspendLayout()
        Me.SuspendLayout()
        '
        'mLblStage
        '
        Me.mLblStage.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStage.Location = New System.Drawing.Point(16, 8)
        Me.mLblStage.Name = "mLblStage"
        Me.mLblStage.Size = New System.Drawing.Size(280, 24)
        Me.mLblStage.TabIndex = 0
        Me.mLblStage.Text = "Stage Name"
        '
        'mLblSkil
        '
        Me.mLblSkil.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSkil.Location = New System.Drawing.Point(88, 80)
        Me.mLblSkil.Name = "mLblSkil"
        Me.mLblSkil.Size = New System.Drawing.Size(280, 24)
        Me.mLblSkil.TabIndex = 1
        Me.mLblSkil.Text = "Skill Set"
        '
        'mLblWorkStream
        '
        Me.mLblWorkStream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWorkStream.Location = New System.Drawing.Point(48, 32)
        Me.mLblWorkStream.Name = "mLblWorkStream"
        Me.mLblWorkStream.Size = New System.Drawing.Size(312, 24)
        Me.mLblWorkStream.TabIndex = 2
        Me.mLblWorkStream.Text = "Work Stream Name"
        '
        'mLblPercetn
        '
        Me.mLblPercetn.Location = New System.Drawing.Point(376, 80)
        Me.mLblPercetn.Name = "mLblPercetn"
        Me.mLblPercetn.Size = New System.Drawing.Size(40, 24)
        Me.mLblPercetn.TabIndex = 3
        Me.mLblPercetn.Text = "%"
        '
        'mPanel
        '
        Me.mPanel.AutoScroll = True
        Me.mPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanel.Controls.Add(Me.mPanelSample)
        Me.mPanel.Location = New System.Drawing.Point(24, 104)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(472, 144)
        Me.mPanel.TabIndex = 4
        '
        'mPanelSample
        '
        Me.mPanelSample.Controls.Add(Me.TextBox2)
        Me.mPanelSample.Controls.Add(Me.TextBox1)
        Me.mPanelSample.Location = New System.Drawing.Point(0, 0)
        Me.mPanelSample.Name = "mPanelSample"
        Me.mPanelSample.Size = New System.Drawing.Size(448, 40)
        Me.mPanelSample.TabIndex = 0
        Me.mPanelSample.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Location = New System.Drawing.Point(360, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(80, 21)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = "TextBox2"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(8, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(256, 21)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "TextBox1"
        '
        'mBtnSave
        '
        Me.mBtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSave.Location = New System.Drawing.Point(224, 288)
        Me.mBtnSave.Name = "mBtnSave"
        Me.mBtnSave.Size = New System.Drawing.Size(96, 23)
        Me.mBtnSave.TabIndex = 5
        Me.mBtnSave.Text = "OK"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(328, 288)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.Size = New System.Drawing.Size(96, 23)
        Me.mBtnCancel.TabIndex = 6
        Me.mBtnCancel.Text = "Cancel"
        '
        'mTxtTotalPercent
        '
        Me.mTxtTotalPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtTotalPercent.Enabled = False
        Me.mTxtTotalPercent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtTotalPercent.Location = New System.Drawing.Point(376, 256)
        Me.mTxtTotalPercent.Name = "mTxtTotalPercent"
        Me.mTxtTotalPercent.Size = New System.Drawing.Size(72, 21)
        Me.mTxtTotalPercent.TabIndex = 7
        Me.mTxtTotalPercent.Text = ""
        '
        'mLblWP
        '
        Me.mLblWP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWP.Location = New System.Drawing.Point(88, 56)
        Me.mLblWP.Name = "mLblWP"
        Me.mLblWP.Size = New System.Drawing.Size(320, 24)
        Me.mLblWP.TabIndex = 8
        Me.mLblWP.Text = "Skill Set Name"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(144, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Total Percent must equal 100"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fWPSkillSet
        '
        Me.AcceptButton = Me.mBtnSave
        Me.CancelButton = Me.mBtnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(520, 325)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mLblWP)
        Me.Controls.Add(Me.mTxtTotalPercent)
        Me.Controls.Add(Me.mBtnSave)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mPanel)
        Me.Controls.Add(Me.mLblPercetn)
        Me.Controls.Add(Me.mLblWorkStream)
        Me.Controls.Add(Me.mLblSkil)
        Me.Controls.Add(Me.mLblStage)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fWPSkillSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Product Skill Sets"
        Me.mPanel.ResumeLayout(False)
        Me.mPanelSample.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mPanelSample As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mLblPercetn As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mLblSkil As System.Windows.Forms.Label
    Friend WithEvents mLblWP As System.Windows.Forms.Label
End Class
