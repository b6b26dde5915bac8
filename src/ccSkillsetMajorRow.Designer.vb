Partial Class ccSkillsetMajorRow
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
    Friend WithEvents mLblSSType As System.Windows.Forms.Label
    Friend WithEvents mLblCapacity As System.Windows.Forms.Label
    Friend WithEvents mLblRate As System.Windows.Forms.Label
    Friend WithEvents mLbOHPercent As System.Windows.Forms.Label
    Friend WithEvents mLnkSkillsetName As System.Windows.Forms.LinkLabel
    Friend WithEvents mDelSkillset As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblSSType = New System.Windows.Forms.Label
        Me.mLblCapacity = New System.Windows.Forms.Label
        Me.mLblRate = New System.Windows.Forms.Label
        Me.mLbOHPercent = New System.Windows.Forms.Label
        Me.mLnkSkillsetName = New System.Windows.Forms.LinkLabel
        Me.mDelSkillset = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'mLblSSType
        '
        Me.mLblSSType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSSType.Location = New System.Drawing.Point(744, 0)
        Me.mLblSSType.Name = "mLblSSType"
        Me.mLblSSType.Size = New System.Drawing.Size(104, 23)
        Me.mLblSSType.TabIndex = 10
        Me.mLblSSType.Text = "Skill Set Type"
        Me.mLblSSType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblCapacity
        '
        Me.mLblCapacity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCapacity.Location = New System.Drawing.Point(608, 0)
        Me.mLblCapacity.Name = "mLblCapacity"
        Me.mLblCapacity.Size = New System.Drawing.Size(128, 23)
        Me.mLblCapacity.TabIndex = 9
        Me.mLblCapacity.Text = "FTE Capacity"
        Me.mLblCapacity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblRate
        '
        Me.mLblRate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblRate.Location = New System.Drawing.Point(472, 0)
        Me.mLblRate.Name = "mLblRate"
        Me.mLblRate.Size = New System.Drawing.Size(128, 23)
        Me.mLblRate.TabIndex = 8
        Me.mLblRate.Text = "Rate per Hour"
        Me.mLblRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLbOHPercent
        '
        Me.mLbOHPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLbOHPercent.Location = New System.Drawing.Point(336, 0)
        Me.mLbOHPercent.Name = "mLbOHPercent"
        Me.mLbOHPercent.Size = New System.Drawing.Size(224, 23)
        Me.mLbOHPercent.TabIndex = 7
        Me.mLbOHPercent.Text = "Overhead Percent"
        Me.mLbOHPercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLnkSkillsetName
        '
        Me.mLnkSkillsetName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkSkillsetName.Location = New System.Drawing.Point(16, 0)
        Me.mLnkSkillsetName.Name = "mLnkSkillsetName"
        Me.mLnkSkillsetName.Size = New System.Drawing.Size(304, 23)
        Me.mLnkSkillsetName.TabIndex = 11
        Me.mLnkSkillsetName.TabStop = True
        Me.mLnkSkillsetName.Text = "Skill Set Name"
        Me.mLnkSkillsetName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mDelSkillset
        '
        Me.mDelSkillset.Location = New System.Drawing.Point(848, 0)
        Me.mDelSkillset.Name = "mDelSkillset"
        Me.mDelSkillset.Size = New System.Drawing.Size(40, 23)
        Me.mDelSkillset.TabIndex = 12
        Me.mDelSkillset.TabStop = True
        Me.mDelSkillset.Text = "delete"
        Me.mDelSkillset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ccSkillsetMajorRow
        '
        Me.Controls.Add(Me.mDelSkillset)
        Me.Controls.Add(Me.mLnkSkillsetName)
        Me.Controls.Add(Me.mLblSSType)
        Me.Controls.Add(Me.mLblCapacity)
        Me.Controls.Add(Me.mLblRate)
        Me.Controls.Add(Me.mLbOHPercent)
        Me.Name = "ccSkillsetMajorRow"
        Me.Size = New System.Drawing.Size(888, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
