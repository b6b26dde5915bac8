Partial Class ccWorkProductWSRowRO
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
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblDesc As System.Windows.Forms.LinkLabel
    Friend WithEvents mChk As System.Windows.Forms.CheckBox
    Friend WithEvents mLblActivity As System.Windows.Forms.Label
    Friend WithEvents mLblRating As System.Windows.Forms.Label
    Friend WithEvents mChkManual As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mChkManual = New System.Windows.Forms.CheckBox
        Me.mLblRating = New System.Windows.Forms.Label
        Me.mLblActivity = New System.Windows.Forms.Label
        Me.mLblDesc = New System.Windows.Forms.LinkLabel
        Me.mChk = New System.Windows.Forms.CheckBox
        Me.mPanelStage = New System.Windows.Forms.Panel
        Me.mLblStage1 = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.mPanelStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mChkManual)
        Me.mPanelTitle.Controls.Add(Me.mLblRating)
        Me.mPanelTitle.Controls.Add(Me.mLblActivity)
        Me.mPanelTitle.Controls.Add(Me.mLblDesc)
        Me.mPanelTitle.Controls.Add(Me.mChk)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(512, 20)
        Me.mPanelTitle.TabIndex = 0
        '
        'mChkManual
        '
        Me.mChkManual.Enabled = False
        Me.mChkManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mChkManual.Location = New System.Drawing.Point(192, 2)
        Me.mChkManual.Name = "mChkManual"
        Me.mChkManual.Size = New System.Drawing.Size(16, 16)
        Me.mChkManual.TabIndex = 6
        '
        'mLblRating
        '
        Me.mLblRating.Location = New System.Drawing.Point(376, 0)
        Me.mLblRating.Name = "mLblRating"
        Me.mLblRating.Size = New System.Drawing.Size(121, 20)
        Me.mLblRating.TabIndex = 4
        Me.mLblRating.Text = "Rating"
        Me.mLblRating.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblActivity
        '
        Me.mLblActivity.Location = New System.Drawing.Point(224, 0)
        Me.mLblActivity.Name = "mLblActivity"
        Me.mLblActivity.Size = New System.Drawing.Size(144, 20)
        Me.mLblActivity.TabIndex = 3
        Me.mLblActivity.Text = "Activity"
        Me.mLblActivity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblDesc
        '
        Me.mLblDesc.LinkColor = System.Drawing.Color.DarkRed
        Me.mLblDesc.Location = New System.Drawing.Point(32, 0)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(168, 20)
        Me.mLblDesc.TabIndex = 1
        Me.mLblDesc.TabStop = True
        Me.mLblDesc.Text = "Work Product"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblDesc.UseMnemonic = False
        Me.mLblDesc.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mChk
        '
        Me.mChk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mChk.Location = New System.Drawing.Point(6, 0)
        Me.mChk.Name = "mChk"
        Me.mChk.Size = New System.Drawing.Size(32, 20)
        Me.mChk.TabIndex = 2
        Me.mChk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mPanelStage
        '
        Me.mPanelStage.Controls.Add(Me.mLblStage1)
        Me.mPanelStage.Location = New System.Drawing.Point(512, 0)
        Me.mPanelStage.Name = "mPanelStage"
        Me.mPanelStage.Size = New System.Drawing.Size(202, 20)
        Me.mPanelStage.TabIndex = 1
        '
        'mLblStage1
        '
        Me.mLblStage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblStage1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStage1.Location = New System.Drawing.Point(0, 0)
        Me.mLblStage1.Name = "mLblStage1"
        Me.mLblStage1.Size = New System.Drawing.Size(202, 20)
        Me.mLblStage1.TabIndex = 0
        Me.mLblStage1.Text = "Stage 1"
        Me.mLblStage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mLblStage1.UseMnemonic = False
        '
        'ccWorkProductWSRowRO
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccWorkProductWSRowRO"
        Me.Size = New System.Drawing.Size(720, 20)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
