Partial Class ccProjectPartnerBox

#Region " Windows Controls"

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mLblTitle As System.Windows.Forms.Label
    Friend WithEvents mLblProjectPartner As System.Windows.Forms.Label
    Friend WithEvents mLblSkill As System.Windows.Forms.Label
    Friend WithEvents mLblRate As System.Windows.Forms.Label

#Region "  InitializeComponent "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblTitle = New System.Windows.Forms.Label
        Me.mLblProjectPartner = New System.Windows.Forms.Label
        Me.mLblSkill = New System.Windows.Forms.Label
        Me.mLblRate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mLblTitle
        '
        Me.mLblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblTitle.Location = New System.Drawing.Point(8, 8)
        Me.mLblTitle.Name = "mLblTitle"
        Me.mLblTitle.Size = New System.Drawing.Size(368, 23)
        Me.mLblTitle.TabIndex = 0
        Me.mLblTitle.Text = " Project Partners"
        Me.mLblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblProjectPartner
        '
        Me.mLblProjectPartner.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblProjectPartner.Location = New System.Drawing.Point(0, 48)
        Me.mLblProjectPartner.Name = "mLblProjectPartner"
        Me.mLblProjectPartner.Size = New System.Drawing.Size(216, 23)
        Me.mLblProjectPartner.TabIndex = 1
        Me.mLblProjectPartner.Text = "Project Partner"
        Me.mLblProjectPartner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblSkill
        '
        Me.mLblSkill.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSkill.Location = New System.Drawing.Point(224, 48)
        Me.mLblSkill.Name = "mLblSkill"
        Me.mLblSkill.Size = New System.Drawing.Size(160, 23)
        Me.mLblSkill.TabIndex = 2
        Me.mLblSkill.Text = "Equivalent Skill Set"
        Me.mLblSkill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblRate
        '
        Me.mLblRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblRate.Location = New System.Drawing.Point(384, 48)
        Me.mLblRate.Name = "mLblRate"
        Me.mLblRate.Size = New System.Drawing.Size(112, 23)
        Me.mLblRate.TabIndex = 3
        Me.mLblRate.Text = "Rate / Hour"
        Me.mLblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccProjectPartnerBox
        '
        Me.Controls.Add(Me.mLblRate)
        Me.Controls.Add(Me.mLblProjectPartner)
        Me.Controls.Add(Me.mLblTitle)
        Me.Controls.Add(Me.mLblSkill)
        Me.Name = "ccProjectPartnerBox"
        Me.Size = New System.Drawing.Size(1088, 72)
        Me.ResumeLayout(False)

    End Sub
#End Region

#End Region

End Class
