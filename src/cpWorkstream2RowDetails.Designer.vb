Partial Class cpWorkstream2RowDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents mButtonOK As System.Windows.Forms.Button
    Friend WithEvents mPanelStages As System.Windows.Forms.Panel
    Friend WithEvents mLabelWorkstream As System.Windows.Forms.Label
    Friend WithEvents mLabelStages As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mButtonOK = New System.Windows.Forms.Button
        Me.mPanelStages = New System.Windows.Forms.Panel
        Me.mLabelWorkstream = New System.Windows.Forms.Label
        Me.mLabelStages = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mButtonOK
        '
        Me.mButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.mButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mButtonOK.Location = New System.Drawing.Point(218, 264)
        Me.mButtonOK.Name = "mButtonOK"
        Me.mButtonOK.Size = New System.Drawing.Size(57, 27)
        Me.mButtonOK.TabIndex = 0
        Me.mButtonOK.Text = "OK"
        '
        'mPanelStages
        '
        Me.mPanelStages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelStages.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mPanelStages.Location = New System.Drawing.Point(19, 65)
        Me.mPanelStages.Name = "mPanelStages"
        Me.mPanelStages.Size = New System.Drawing.Size(173, 191)
        Me.mPanelStages.TabIndex = 6
        '
        'mLabelWorkstream
        '
        Me.mLabelWorkstream.Location = New System.Drawing.Point(19, 9)
        Me.mLabelWorkstream.Name = "mLabelWorkstream"
        Me.mLabelWorkstream.Size = New System.Drawing.Size(125, 23)
        Me.mLabelWorkstream.TabIndex = 5
        Me.mLabelWorkstream.Text = "a"
        '
        'mLabelStages
        '
        Me.mLabelStages.Location = New System.Drawing.Point(19, 37)
        Me.mLabelStages.Name = "mLabelStages"
        Me.mLabelStages.Size = New System.Drawing.Size(77, 18)
        Me.mLabelStages.TabIndex = 4
        Me.mLabelStages.Text = "Stages:"
        '
        'cpWorkstream2RowDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(282, 298)
        Me.Controls.Add(Me.mPanelStages)
        Me.Controls.Add(Me.mLabelWorkstream)
        Me.Controls.Add(Me.mLabelStages)
        Me.Controls.Add(Me.mButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "cpWorkstream2RowDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
