Partial Class ccWorkProductWSCell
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
    Friend WithEvents mTextBox As System.Windows.Forms.TextBox
    Friend WithEvents mCmbSkill As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mSkillSetTxt As System.Windows.Forms.TextBox
    Friend WithEvents mBtnSkillSet As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mTextBox = New System.Windows.Forms.TextBox
        Me.mCmbSkill = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.mSkillSetTxt = New System.Windows.Forms.TextBox
        Me.mBtnSkillSet = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mTextBox
        '
        Me.mTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextBox.Enabled = False
        Me.mTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextBox.Location = New System.Drawing.Point(145, 4)
        Me.mTextBox.Name = "mTextBox"
        Me.mTextBox.Size = New System.Drawing.Size(57, 21)
        Me.mTextBox.TabIndex = 2
        Me.mTextBox.Text = ""
        Me.mTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mCmbSkill
        '
        Me.mCmbSkill.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.mCmbSkill.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbSkill.Location = New System.Drawing.Point(1, 4)
        Me.mCmbSkill.Name = "mCmbSkill"
        Me.mCmbSkill.Size = New System.Drawing.Size(143, 21)
        Me.mCmbSkill.TabIndex = 1
        Me.mCmbSkill.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(202, 36)
        Me.Panel1.TabIndex = 3
        '
        'mSkillSetTxt
        '
        Me.mSkillSetTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mSkillSetTxt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mSkillSetTxt.Location = New System.Drawing.Point(4, 4)
        Me.mSkillSetTxt.Name = "mSkillSetTxt"
        Me.mSkillSetTxt.Size = New System.Drawing.Size(108, 21)
        Me.mSkillSetTxt.TabIndex = 4
        Me.mSkillSetTxt.Text = "mSkillSetTxt"
        '
        'mBtnSkillSet
        '
        Me.mBtnSkillSet.BackColor = System.Drawing.Color.SlateGray
        Me.mBtnSkillSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSkillSet.Location = New System.Drawing.Point(111, 4)
        Me.mBtnSkillSet.Name = "mBtnSkillSet"
        Me.mBtnSkillSet.Size = New System.Drawing.Size(24, 21)
        Me.mBtnSkillSet.TabIndex = 5
        Me.mBtnSkillSet.Text = "..."
        '
        'ccWorkProductWSCell
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.mBtnSkillSet)
        Me.Controls.Add(Me.mSkillSetTxt)
        Me.Controls.Add(Me.mCmbSkill)
        Me.Controls.Add(Me.mTextBox)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ccWorkProductWSCell"
        Me.Size = New System.Drawing.Size(202, 36)
        Me.ResumeLayout(False)

    End Sub

End Class
