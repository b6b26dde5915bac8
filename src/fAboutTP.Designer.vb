<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAboutTP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mLblTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents mLblText As System.Windows.Forms.Label
    Friend WithEvents mBtnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mLblTitle = New System.Windows.Forms.Label
        Me.Version = New System.Windows.Forms.Label
        Me.Copyright = New System.Windows.Forms.Label
        Me.mLblText = New System.Windows.Forms.Label
        Me.mBtnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mLblTitle
        '
        Me.mLblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblTitle.Location = New System.Drawing.Point(24, 24)
        Me.mLblTitle.Name = "mLblTitle"
        Me.mLblTitle.Size = New System.Drawing.Size(440, 24)
        Me.mLblTitle.TabIndex = 0
        '
        'Version
        '
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(24, 56)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(440, 20)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Version {0}.{1:00}"
        '
        'Copyright
        '
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(24, 84)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(440, 40)
        Me.Copyright.TabIndex = 2
        Me.Copyright.Text = "Copyright 2006" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "NORDERIO Group, LLC"
        '
        'mLblText
        '
        Me.mLblText.Location = New System.Drawing.Point(24, 136)
        Me.mLblText.Name = "mLblText"
        Me.mLblText.Size = New System.Drawing.Size(440, 40)
        Me.mLblText.TabIndex = 3
        '
        'mBtnOK
        '
        Me.mBtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.mBtnOK.Location = New System.Drawing.Point(389, 188)
        Me.mBtnOK.Name = "mBtnOK"
        Me.mBtnOK.Size = New System.Drawing.Size(75, 23)
        Me.mBtnOK.TabIndex = 4
        Me.mBtnOK.Text = "OK"
        '
        'fAboutTP
        '
        Me.AcceptButton = Me.mBtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.mBtnOK
        Me.ClientSize = New System.Drawing.Size(488, 227)
        Me.Controls.Add(Me.mBtnOK)
        Me.Controls.Add(Me.mLblText)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.mLblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAboutTP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

End Class
