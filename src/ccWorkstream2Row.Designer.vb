Partial Class ccWorkstream2Row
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

    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLabelWorkstream As System.Windows.Forms.Label
    Friend WithEvents mPanelRow As System.Windows.Forms.Panel
    Friend WithEvents mChkWorkstream As System.Windows.Forms.CheckBox
    Friend WithEvents mBtnUp As System.Windows.Forms.Button
    Friend WithEvents mBtnDown As System.Windows.Forms.Button
    Friend WithEvents mLblF As System.Windows.Forms.Label
    Friend WithEvents mLblW As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ccWorkstream2Row))
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mBtnDown = New System.Windows.Forms.Button
        Me.mBtnUp = New System.Windows.Forms.Button
        Me.mLabelWorkstream = New System.Windows.Forms.Label
        Me.mChkWorkstream = New System.Windows.Forms.CheckBox
        Me.mPanelRow = New System.Windows.Forms.Panel
        Me.mLblF = New System.Windows.Forms.Label
        Me.mLblW = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLblW)
        Me.mPanelTitle.Controls.Add(Me.mLblF)
        Me.mPanelTitle.Controls.Add(Me.mBtnDown)
        Me.mPanelTitle.Controls.Add(Me.mBtnUp)
        Me.mPanelTitle.Controls.Add(Me.mLabelWorkstream)
        Me.mPanelTitle.Controls.Add(Me.mChkWorkstream)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(192, 48)
        Me.mPanelTitle.TabIndex = 0
        '
        'mBtnDown
        '
        Me.mBtnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnDown.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnDown.Image = CType(resources.GetObject("mBtnDown.Image"), System.Drawing.Image)
        Me.mBtnDown.Location = New System.Drawing.Point(32, 24)
        Me.mBtnDown.Name = "mBtnDown"
        Me.mBtnDown.Size = New System.Drawing.Size(24, 24)
        Me.mBtnDown.TabIndex = 15
        '
        'mBtnUp
        '
        Me.mBtnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnUp.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnUp.Image = CType(resources.GetObject("mBtnUp.Image"), System.Drawing.Image)
        Me.mBtnUp.Location = New System.Drawing.Point(32, 0)
        Me.mBtnUp.Name = "mBtnUp"
        Me.mBtnUp.Size = New System.Drawing.Size(24, 24)
        Me.mBtnUp.TabIndex = 14
        '
        'mLabelWorkstream
        '
        Me.mLabelWorkstream.Location = New System.Drawing.Point(64, 0)
        Me.mLabelWorkstream.Name = "mLabelWorkstream"
        Me.mLabelWorkstream.Size = New System.Drawing.Size(128, 23)
        Me.mLabelWorkstream.TabIndex = 0
        '
        'mChkWorkstream
        '
        Me.mChkWorkstream.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mChkWorkstream.Location = New System.Drawing.Point(16, 8)
        Me.mChkWorkstream.Name = "mChkWorkstream"
        Me.mChkWorkstream.Size = New System.Drawing.Size(24, 24)
        Me.mChkWorkstream.TabIndex = 1
        '
        'mPanelRow
        '
        Me.mPanelRow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelRow.Location = New System.Drawing.Point(192, 0)
        Me.mPanelRow.Name = "mPanelRow"
        Me.mPanelRow.Size = New System.Drawing.Size(160, 40)
        Me.mPanelRow.TabIndex = 1
        '
        'mLblF
        '
        Me.mLblF.Location = New System.Drawing.Point(176, 0)
        Me.mLblF.Name = "mLblF"
        Me.mLblF.Size = New System.Drawing.Size(16, 23)
        Me.mLblF.TabIndex = 16
        Me.mLblF.Text = "F"
        '
        'mLblW
        '
        Me.mLblW.Location = New System.Drawing.Point(176, 24)
        Me.mLblW.Name = "mLblW"
        Me.mLblW.Size = New System.Drawing.Size(16, 23)
        Me.mLblW.TabIndex = 17
        Me.mLblW.Text = "W"
        Me.mLblW.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ccWorkstream2Row
        '
        Me.Controls.Add(Me.mPanelRow)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Name = "ccWorkstream2Row"
        Me.Size = New System.Drawing.Size(352, 48)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
