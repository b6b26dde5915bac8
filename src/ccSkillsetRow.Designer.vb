Partial Class ccSkillsetRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents mCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents mLnkSkillsetName As System.Windows.Forms.LinkLabel
    Friend WithEvents mLblSSType As System.Windows.Forms.Label
    Friend WithEvents mLblRate As System.Windows.Forms.Label
    Friend WithEvents mLbOHPercent As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mCheckbox = New System.Windows.Forms.CheckBox
        Me.mLnkSkillsetName = New System.Windows.Forms.LinkLabel
        Me.mLblSSType = New System.Windows.Forms.Label
        Me.mLblRate = New System.Windows.Forms.Label
        Me.mLbOHPercent = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mCheckbox
        '
        Me.mCheckbox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mCheckbox.Location = New System.Drawing.Point(4, 0)
        Me.mCheckbox.Name = "mCheckbox"
        Me.mCheckbox.Size = New System.Drawing.Size(16, 24)
        Me.mCheckbox.TabIndex = 0
        '
        'mLnkSkillsetName
        '
        Me.mLnkSkillsetName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkSkillsetName.LinkColor = System.Drawing.Color.DarkRed
        Me.mLnkSkillsetName.Location = New System.Drawing.Point(24, 0)
        Me.mLnkSkillsetName.Name = "mLnkSkillsetName"
        Me.mLnkSkillsetName.Size = New System.Drawing.Size(256, 24)
        Me.mLnkSkillsetName.TabIndex = 1
        Me.mLnkSkillsetName.TabStop = True
        Me.mLnkSkillsetName.Text = "Skill Set Name"
        Me.mLnkSkillsetName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLnkSkillsetName.UseMnemonic = False
        Me.mLnkSkillsetName.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLblSSType
        '
        Me.mLblSSType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSSType.Location = New System.Drawing.Point(288, 0)
        Me.mLblSSType.Name = "mLblSSType"
        Me.mLblSSType.Size = New System.Drawing.Size(112, 24)
        Me.mLblSSType.TabIndex = 2
        Me.mLblSSType.Text = "Type"
        Me.mLblSSType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblRate
        '
        Me.mLblRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblRate.Location = New System.Drawing.Point(400, 0)
        Me.mLblRate.Name = "mLblRate"
        Me.mLblRate.Size = New System.Drawing.Size(112, 24)
        Me.mLblRate.TabIndex = 3
        Me.mLblRate.Text = "Rate / Hour"
        Me.mLblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLbOHPercent
        '
        Me.mLbOHPercent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLbOHPercent.Location = New System.Drawing.Point(520, 0)
        Me.mLbOHPercent.Name = "mLbOHPercent"
        Me.mLbOHPercent.Size = New System.Drawing.Size(128, 24)
        Me.mLbOHPercent.TabIndex = 4
        Me.mLbOHPercent.Text = "Overhead %"
        Me.mLbOHPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccSkillsetRow
        '
        Me.Controls.Add(Me.mLbOHPercent)
        Me.Controls.Add(Me.mLblRate)
        Me.Controls.Add(Me.mLblSSType)
        Me.Controls.Add(Me.mLnkSkillsetName)
        Me.Controls.Add(Me.mCheckbox)
        Me.Name = "ccSkillsetRow"
        Me.Size = New System.Drawing.Size(648, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
