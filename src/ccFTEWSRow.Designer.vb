Partial Class ccFTEWSRow
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mLblStage1 As System.Windows.Forms.Label
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblDesc As System.Windows.Forms.LinkLabel
    Friend WithEvents mChk As System.Windows.Forms.CheckBox
    Friend WithEvents mLinkMove As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mLinkMove = New System.Windows.Forms.LinkLabel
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
        Me.mPanelTitle.Controls.Add(Me.mLinkMove)
        Me.mPanelTitle.Controls.Add(Me.mLblDesc)
        Me.mPanelTitle.Controls.Add(Me.mChk)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(312, 20)
        Me.mPanelTitle.TabIndex = 0
        '
        'mLinkMove
        '
        Me.mLinkMove.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkMove.Location = New System.Drawing.Point(240, 0)
        Me.mLinkMove.Name = "mLinkMove"
        Me.mLinkMove.Size = New System.Drawing.Size(72, 20)
        Me.mLinkMove.TabIndex = 3
        Me.mLinkMove.TabStop = True
        Me.mLinkMove.Text = "move"
        Me.mLinkMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mLinkMove.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLblDesc
        '
        Me.mLblDesc.LinkColor = System.Drawing.Color.DarkRed
        Me.mLblDesc.Location = New System.Drawing.Point(32, 0)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(208, 20)
        Me.mLblDesc.TabIndex = 1
        Me.mLblDesc.TabStop = True
        Me.mLblDesc.Text = "FTE"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblDesc.UseMnemonic = False
        Me.mLblDesc.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mChk
        '
        Me.mChk.Location = New System.Drawing.Point(6, 0)
        Me.mChk.Name = "mChk"
        Me.mChk.Size = New System.Drawing.Size(32, 20)
        Me.mChk.TabIndex = 2
        Me.mChk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mPanelStage
        '
        Me.mPanelStage.Controls.Add(Me.mLblStage1)
        Me.mPanelStage.Location = New System.Drawing.Point(312, 0)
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
        '
        'ccFTEWSRow
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccFTEWSRow"
        Me.Size = New System.Drawing.Size(520, 20)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
