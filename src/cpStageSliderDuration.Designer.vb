Partial Class cpStageSliderDuration
    Inherits System.Windows.Forms.Form

    Friend WithEvents mButtonOK As System.Windows.Forms.Button
    Friend WithEvents mTextDuration2 As System.Windows.Forms.TextBox
    Friend WithEvents mLabelDuration As System.Windows.Forms.Label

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mButtonOK = New System.Windows.Forms.Button
        Me.mTextDuration2 = New System.Windows.Forms.TextBox
        Me.mLabelDuration = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mButtonOK
        '
        Me.mButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mButtonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mButtonOK.Location = New System.Drawing.Point(96, 80)
        Me.mButtonOK.Name = "mButtonOK"
        Me.mButtonOK.Size = New System.Drawing.Size(48, 23)
        Me.mButtonOK.TabIndex = 0
        Me.mButtonOK.Text = "OK"
        '
        'mTextDuration2
        '
        Me.mTextDuration2.Location = New System.Drawing.Point(24, 40)
        Me.mTextDuration2.Name = "mTextDuration2"
        Me.mTextDuration2.TabIndex = 5
        Me.mTextDuration2.Text = "duration"
        '
        'mLabelDuration
        '
        Me.mLabelDuration.AutoSize = False
        Me.mLabelDuration.Location = New System.Drawing.Point(24, 16)
        Me.mLabelDuration.Name = "mLabelDuration"
        Me.mLabelDuration.Size = New System.Drawing.Size(93, 16)
        Me.mLabelDuration.TabIndex = 4
        Me.mLabelDuration.Text = "Duration (weeks):"
        '
        'cpStageSliderDuration
        '
        Me.AcceptButton = Me.mButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.mButtonOK
        Me.ClientSize = New System.Drawing.Size(150, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.mTextDuration2)
        Me.Controls.Add(Me.mLabelDuration)
        Me.Controls.Add(Me.mButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "cpStageSliderDuration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
