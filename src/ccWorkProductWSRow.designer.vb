Partial Class ccWorkProductWSRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mLblStage1 As System.Windows.Forms.Label
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblDesc As System.Windows.Forms.LinkLabel
    Friend WithEvents mCmbActivity As System.Windows.Forms.ComboBox
    Friend WithEvents mCmbRating As System.Windows.Forms.ComboBox
    Friend WithEvents mCheckUseCustom As System.Windows.Forms.CheckBox
    Friend WithEvents mLblOverride As System.Windows.Forms.Label
    Friend WithEvents mLinkMove As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mLblOverride = New System.Windows.Forms.Label
        Me.mCheckUseCustom = New System.Windows.Forms.CheckBox
        Me.mCmbRating = New System.Windows.Forms.ComboBox
        Me.mCmbActivity = New System.Windows.Forms.ComboBox
        Me.mLblDesc = New System.Windows.Forms.LinkLabel
        Me.mLinkMove = New System.Windows.Forms.LinkLabel
        Me.mPanelStage = New System.Windows.Forms.Panel
        Me.mLblStage1 = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.mPanelStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLblOverride)
        Me.mPanelTitle.Controls.Add(Me.mCheckUseCustom)
        Me.mPanelTitle.Controls.Add(Me.mCmbRating)
        Me.mPanelTitle.Controls.Add(Me.mCmbActivity)
        Me.mPanelTitle.Controls.Add(Me.mLblDesc)
        Me.mPanelTitle.Controls.Add(Me.mLinkMove)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(512, 36)
        Me.mPanelTitle.TabIndex = 0
        '
        'mLblOverride
        '
        Me.mLblOverride.Location = New System.Drawing.Point(112, 8)
        Me.mLblOverride.Name = "mLblOverride"
        Me.mLblOverride.Size = New System.Drawing.Size(80, 23)
        Me.mLblOverride.TabIndex = 9
        Me.mLblOverride.Text = "Override"
        Me.mLblOverride.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mCheckUseCustom
        '
        Me.mCheckUseCustom.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mCheckUseCustom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mCheckUseCustom.Location = New System.Drawing.Point(192, 4)
        Me.mCheckUseCustom.Name = "mCheckUseCustom"
        Me.mCheckUseCustom.Size = New System.Drawing.Size(20, 20)
        Me.mCheckUseCustom.TabIndex = 8
        '
        'mCmbRating
        '
        Me.mCmbRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbRating.Location = New System.Drawing.Point(376, 4)
        Me.mCmbRating.Name = "mCmbRating"
        Me.mCmbRating.TabIndex = 6
        '
        'mCmbActivity
        '
        Me.mCmbActivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbActivity.Location = New System.Drawing.Point(224, 4)
        Me.mCmbActivity.Name = "mCmbActivity"
        Me.mCmbActivity.Size = New System.Drawing.Size(144, 21)
        Me.mCmbActivity.TabIndex = 5
        '
        'mLblDesc
        '
        Me.mLblDesc.LinkColor = System.Drawing.Color.DarkRed
        Me.mLblDesc.Location = New System.Drawing.Point(16, 4)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(56, 20)
        Me.mLblDesc.TabIndex = 1
        Me.mLblDesc.TabStop = True
        Me.mLblDesc.Text = "Work Product"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblDesc.UseMnemonic = False
        Me.mLblDesc.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLinkMove
        '
        Me.mLinkMove.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkMove.Location = New System.Drawing.Point(72, 4)
        Me.mLinkMove.Name = "mLinkMove"
        Me.mLinkMove.Size = New System.Drawing.Size(40, 20)
        Me.mLinkMove.TabIndex = 2
        Me.mLinkMove.TabStop = True
        Me.mLinkMove.Text = "move"
        Me.mLinkMove.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLinkMove.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mPanelStage
        '
        Me.mPanelStage.Controls.Add(Me.mLblStage1)
        Me.mPanelStage.Location = New System.Drawing.Point(512, 0)
        Me.mPanelStage.Name = "mPanelStage"
        Me.mPanelStage.Size = New System.Drawing.Size(202, 36)
        Me.mPanelStage.TabIndex = 1
        '
        'mLblStage1
        '
        Me.mLblStage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblStage1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStage1.Location = New System.Drawing.Point(0, 0)
        Me.mLblStage1.Name = "mLblStage1"
        Me.mLblStage1.Size = New System.Drawing.Size(202, 36)
        Me.mLblStage1.TabIndex = 0
        Me.mLblStage1.Text = "Stage 1"
        Me.mLblStage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mLblStage1.UseMnemonic = False
        '
        'ccWorkProductWSRow
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccWorkProductWSRow"
        Me.Size = New System.Drawing.Size(720, 36)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
