Partial Class ccSkillsetBox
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
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblRatePerHour As System.Windows.Forms.Label
    Friend WithEvents lblOverheadPercent As System.Windows.Forms.Label
    Friend WithEvents mLblName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.lblRatePerHour = New System.Windows.Forms.Label
        Me.lblOverheadPercent = New System.Windows.Forms.Label
        Me.mLblName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(24, 72)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(232, 24)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Skill Set Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblRatePerHour
        '
        Me.lblRatePerHour.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRatePerHour.Location = New System.Drawing.Point(400, 72)
        Me.lblRatePerHour.Name = "lblRatePerHour"
        Me.lblRatePerHour.Size = New System.Drawing.Size(112, 23)
        Me.lblRatePerHour.TabIndex = 1
        Me.lblRatePerHour.Text = "Rate / Hour"
        Me.lblRatePerHour.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblOverheadPercent
        '
        Me.lblOverheadPercent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverheadPercent.Location = New System.Drawing.Point(520, 72)
        Me.lblOverheadPercent.Name = "lblOverheadPercent"
        Me.lblOverheadPercent.Size = New System.Drawing.Size(128, 23)
        Me.lblOverheadPercent.TabIndex = 2
        Me.lblOverheadPercent.Text = "Overhead %"
        Me.lblOverheadPercent.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'mLblName
        '
        Me.mLblName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblName.Location = New System.Drawing.Point(8, 8)
        Me.mLblName.Name = "mLblName"
        Me.mLblName.Size = New System.Drawing.Size(304, 23)
        Me.mLblName.TabIndex = 3
        Me.mLblName.Text = "Skill Sets"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(288, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(8, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(176, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Modify Skill Set Types"
        '
        'ccSkillsetBox
        '
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mLblName)
        Me.Controls.Add(Me.lblOverheadPercent)
        Me.Controls.Add(Me.lblRatePerHour)
        Me.Controls.Add(Me.lblName)
        Me.Name = "ccSkillsetBox"
        Me.Size = New System.Drawing.Size(660, 104)
        Me.ResumeLayout(False)

    End Sub

End Class
