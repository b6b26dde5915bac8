Partial Class cpWorkstream2HdrScale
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
    Friend WithEvents mLabelDurationScale2 As System.Windows.Forms.Label
    Friend WithEvents mLabelPercent As System.Windows.Forms.Label
    Friend WithEvents mTextScale As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mButtonOK = New System.Windows.Forms.Button
        Me.mLabelDurationScale2 = New System.Windows.Forms.Label
        Me.mLabelPercent = New System.Windows.Forms.Label
        Me.mTextScale = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'mButtonOK
        '
        Me.mButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.mButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mButtonOK.Location = New System.Drawing.Point(104, 96)
        Me.mButtonOK.Name = "mButtonOK"
        Me.mButtonOK.Size = New System.Drawing.Size(48, 23)
        Me.mButtonOK.TabIndex = 0
        Me.mButtonOK.Text = "OK"
        '
        'mLabelDurationScale2
        '
        Me.mLabelDurationScale2.Location = New System.Drawing.Point(16, 16)
        Me.mLabelDurationScale2.Name = "mLabelDurationScale2"
        Me.mLabelDurationScale2.TabIndex = 7
        Me.mLabelDurationScale2.Text = "a"
        '
        'mLabelPercent
        '
        Me.mLabelPercent.AutoSize = False
        Me.mLabelPercent.Location = New System.Drawing.Point(120, 56)
        Me.mLabelPercent.Name = "mLabelPercent"
        Me.mLabelPercent.Size = New System.Drawing.Size(14, 16)
        Me.mLabelPercent.TabIndex = 6
        Me.mLabelPercent.Text = "%"
        Me.mLabelPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mTextScale
        '
        Me.mTextScale.Location = New System.Drawing.Point(16, 56)
        Me.mTextScale.Name = "mTextScale"
        Me.mTextScale.TabIndex = 5
        Me.mTextScale.Text = ""
        '
        'cpWorkstream2HdrScale
        '
        Me.AcceptButton = Me.mButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(158, 126)
        Me.ControlBox = False
        Me.Controls.Add(Me.mLabelDurationScale2)
        Me.Controls.Add(Me.mLabelPercent)
        Me.Controls.Add(Me.mTextScale)
        Me.Controls.Add(Me.mButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "cpWorkstream2HdrScale"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
