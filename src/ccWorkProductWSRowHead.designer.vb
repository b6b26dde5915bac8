Partial Class ccWorkProductWSRowHead
    Inherits System.Windows.Forms.UserControl

#Region "Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents mLblStage1 As System.Windows.Forms.Label
    Friend WithEvents mLblDesc As System.Windows.Forms.Label
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblRating As System.Windows.Forms.Label
    Friend WithEvents mLblActivity As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.mLblRating = New System.Windows.Forms.Label
        Me.mLblActivity = New System.Windows.Forms.Label
        Me.mLblDesc = New System.Windows.Forms.Label
        Me.mPanelStage = New System.Windows.Forms.Panel
        Me.mLblStage1 = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.mPanelStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.Controls.Add(Me.Label1)
        Me.mPanelTitle.Controls.Add(Me.mLblRating)
        Me.mPanelTitle.Controls.Add(Me.mLblActivity)
        Me.mPanelTitle.Controls.Add(Me.mLblDesc)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(512, 40)
        Me.mPanelTitle.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(136, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Override"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Visible = False
        '
        'mLblRating
        '
        Me.mLblRating.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mLblRating.Location = New System.Drawing.Point(376, 8)
        Me.mLblRating.Name = "mLblRating"
        Me.mLblRating.Size = New System.Drawing.Size(112, 24)
        Me.mLblRating.TabIndex = 6
        Me.mLblRating.Text = "Complexity"
        Me.mLblRating.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblActivity
        '
        Me.mLblActivity.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mLblActivity.Location = New System.Drawing.Point(224, 8)
        Me.mLblActivity.Name = "mLblActivity"
        Me.mLblActivity.Size = New System.Drawing.Size(128, 24)
        Me.mLblActivity.TabIndex = 5
        Me.mLblActivity.Text = "Activity"
        Me.mLblActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblDesc
        '
        Me.mLblDesc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mLblDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblDesc.Location = New System.Drawing.Point(0, 0)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(512, 40)
        Me.mLblDesc.TabIndex = 0
        Me.mLblDesc.Text = "Work Product"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mPanelStage
        '
        Me.mPanelStage.Controls.Add(Me.mLblStage1)
        Me.mPanelStage.Location = New System.Drawing.Point(512, 0)
        Me.mPanelStage.Name = "mPanelStage"
        Me.mPanelStage.Size = New System.Drawing.Size(202, 40)
        Me.mPanelStage.TabIndex = 1
        '
        'mLblStage1
        '
        Me.mLblStage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblStage1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStage1.Location = New System.Drawing.Point(0, 0)
        Me.mLblStage1.Name = "mLblStage1"
        Me.mLblStage1.Size = New System.Drawing.Size(202, 40)
        Me.mLblStage1.TabIndex = 0
        Me.mLblStage1.Text = "Stage 1"
        Me.mLblStage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mLblStage1.UseMnemonic = False
        '
        'ccWorkProductWSRowHead
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccWorkProductWSRowHead"
        Me.Size = New System.Drawing.Size(720, 40)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label

#End Region

End Class
