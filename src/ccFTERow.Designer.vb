Partial Class ccFTERow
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

    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mChk As System.Windows.Forms.CheckBox
    Friend WithEvents mLblDesc As System.Windows.Forms.Label
    Friend WithEvents mLnkFTE As System.Windows.Forms.Label
    Friend WithEvents mLblCost As System.Windows.Forms.Label
    Friend WithEvents mLblHours As System.Windows.Forms.Label
    Friend WithEvents mLblRate As System.Windows.Forms.Label
    Friend WithEvents mLinkMove As System.Windows.Forms.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanel = New System.Windows.Forms.Panel
        Me.mLinkMove = New System.Windows.Forms.LinkLabel
        Me.mLblRate = New System.Windows.Forms.Label
        Me.mLblHours = New System.Windows.Forms.Label
        Me.mLblCost = New System.Windows.Forms.Label
        Me.mLblDesc = New System.Windows.Forms.Label
        Me.mChk = New System.Windows.Forms.CheckBox
        Me.mLnkFTE = New System.Windows.Forms.Label
        Me.mPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanel
        '
        Me.mPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanel.Controls.Add(Me.mLinkMove)
        Me.mPanel.Controls.Add(Me.mLblRate)
        Me.mPanel.Controls.Add(Me.mLblHours)
        Me.mPanel.Controls.Add(Me.mLblCost)
        Me.mPanel.Controls.Add(Me.mLblDesc)
        Me.mPanel.Controls.Add(Me.mChk)
        Me.mPanel.Controls.Add(Me.mLnkFTE)
        Me.mPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mPanel.Location = New System.Drawing.Point(0, 0)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(740, 32)
        Me.mPanel.TabIndex = 0
        '
        'mLinkMove
        '
        Me.mLinkMove.LinkColor = System.Drawing.Color.DarkRed
        Me.mLinkMove.Location = New System.Drawing.Point(344, 0)
        Me.mLinkMove.Name = "mLinkMove"
        Me.mLinkMove.Size = New System.Drawing.Size(40, 32)
        Me.mLinkMove.TabIndex = 7
        Me.mLinkMove.TabStop = True
        Me.mLinkMove.Text = "move"
        Me.mLinkMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mLinkMove.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLblRate
        '
        Me.mLblRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mLblRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblRate.Location = New System.Drawing.Point(504, 0)
        Me.mLblRate.Name = "mLblRate"
        Me.mLblRate.Size = New System.Drawing.Size(96, 32)
        Me.mLblRate.TabIndex = 6
        Me.mLblRate.Text = "Rate"
        Me.mLblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mLblHours
        '
        Me.mLblHours.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mLblHours.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblHours.Location = New System.Drawing.Point(392, 0)
        Me.mLblHours.Name = "mLblHours"
        Me.mLblHours.Size = New System.Drawing.Size(96, 32)
        Me.mLblHours.TabIndex = 5
        Me.mLblHours.Text = "Hours"
        Me.mLblHours.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mLblCost
        '
        Me.mLblCost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mLblCost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCost.Location = New System.Drawing.Point(616, 0)
        Me.mLblCost.Name = "mLblCost"
        Me.mLblCost.Size = New System.Drawing.Size(112, 32)
        Me.mLblCost.TabIndex = 4
        Me.mLblCost.Text = "My Cost"
        Me.mLblCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mLblDesc
        '
        Me.mLblDesc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mLblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDesc.Location = New System.Drawing.Point(240, 0)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(120, 32)
        Me.mLblDesc.TabIndex = 2
        Me.mLblDesc.Text = "Description"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblDesc.UseMnemonic = False
        '
        'mChk
        '
        Me.mChk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mChk.Location = New System.Drawing.Point(8, 0)
        Me.mChk.Name = "mChk"
        Me.mChk.Size = New System.Drawing.Size(32, 32)
        Me.mChk.TabIndex = 1
        Me.mChk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mChk.Visible = False
        '
        'mLnkFTE
        '
        Me.mLnkFTE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkFTE.Location = New System.Drawing.Point(40, 0)
        Me.mLnkFTE.Name = "mLnkFTE"
        Me.mLnkFTE.Size = New System.Drawing.Size(192, 32)
        Me.mLnkFTE.TabIndex = 3
        Me.mLnkFTE.Text = "Skill Set"
        Me.mLnkFTE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLnkFTE.UseMnemonic = False
        '
        'ccFTERow
        '
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccFTERow"
        Me.Size = New System.Drawing.Size(740, 32)
        Me.mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
