Partial Class fWorkProduct
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents mBtnOk As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mTxtName As System.Windows.Forms.TextBox
    Friend WithEvents mLblDesc As System.Windows.Forms.Label
    Friend WithEvents mLblActivity As System.Windows.Forms.Label
    Friend WithEvents mCmbActivity As System.Windows.Forms.ComboBox
    Friend WithEvents mCmbRating As System.Windows.Forms.ComboBox
    Friend WithEvents mLblRating As System.Windows.Forms.Label
    Friend WithEvents mLblCustom1 As System.Windows.Forms.Label
    Friend WithEvents mLblCustom2 As System.Windows.Forms.Label
    Friend WithEvents mLblCustom3 As System.Windows.Forms.Label
    Friend WithEvents mTxtCustom1 As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCustom2 As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCustom3 As System.Windows.Forms.TextBox
    Friend WithEvents mCmbSkillset As System.Windows.Forms.ComboBox
    Friend WithEvents mLblDefaultSkillset As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fWorkProduct))
        Me.mBtnOk = New System.Windows.Forms.Button
        Me.mBtnCancel = New System.Windows.Forms.Button
        Me.mTxtName = New System.Windows.Forms.TextBox
        Me.mLblDesc = New System.Windows.Forms.Label
        Me.mLblActivity = New System.Windows.Forms.Label
        Me.mCmbActivity = New System.Windows.Forms.ComboBox
        Me.mCmbRating = New System.Windows.Forms.ComboBox
        Me.mLblRating = New System.Windows.Forms.Label
        Me.mLblCustom1 = New System.Windows.Forms.Label
        Me.mTxtCustom1 = New System.Windows.Forms.TextBox
        Me.mLblCustom2 = New System.Windows.Forms.Label
        Me.mTxtCustom2 = New System.Windows.Forms.TextBox
        Me.mLblCustom3 = New System.Windows.Forms.Label
        Me.mTxtCustom3 = New System.Windows.Forms.TextBox
        Me.mCmbSkillset = New System.Windows.Forms.ComboBox
        Me.mLblDefaultSkillset = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mBtnOk
        '
        Me.mBtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnOk.Location = New System.Drawing.Point(72, 272)
        Me.mBtnOk.Name = "mBtnOk"
        Me.mBtnOk.TabIndex = 6
        Me.mBtnOk.Text = "OK"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(168, 272)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.TabIndex = 7
        Me.mBtnCancel.Text = "Cancel"
        '
        'mTxtName
        '
        Me.mTxtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtName.Location = New System.Drawing.Point(167, 28)
        Me.mTxtName.Name = "mTxtName"
        Me.mTxtName.Size = New System.Drawing.Size(160, 21)
        Me.mTxtName.TabIndex = 0
        Me.mTxtName.Text = ""
        '
        'mLblDesc
        '
        Me.mLblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDesc.Location = New System.Drawing.Point(24, 24)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(104, 23)
        Me.mLblDesc.TabIndex = 13
        Me.mLblDesc.Text = "Name"
        '
        'mLblActivity
        '
        Me.mLblActivity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblActivity.Location = New System.Drawing.Point(24, 56)
        Me.mLblActivity.Name = "mLblActivity"
        Me.mLblActivity.TabIndex = 14
        Me.mLblActivity.Text = "Activity"
        '
        'mCmbActivity
        '
        Me.mCmbActivity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbActivity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbActivity.Location = New System.Drawing.Point(167, 55)
        Me.mCmbActivity.Name = "mCmbActivity"
        Me.mCmbActivity.Size = New System.Drawing.Size(160, 21)
        Me.mCmbActivity.TabIndex = 1
        '
        'mCmbRating
        '
        Me.mCmbRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbRating.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbRating.Location = New System.Drawing.Point(167, 90)
        Me.mCmbRating.Name = "mCmbRating"
        Me.mCmbRating.Size = New System.Drawing.Size(160, 21)
        Me.mCmbRating.TabIndex = 2
        '
        'mLblRating
        '
        Me.mLblRating.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblRating.Location = New System.Drawing.Point(24, 88)
        Me.mLblRating.Name = "mLblRating"
        Me.mLblRating.TabIndex = 15
        Me.mLblRating.Text = "Complexity"
        '
        'mLblCustom1
        '
        Me.mLblCustom1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCustom1.Location = New System.Drawing.Point(24, 160)
        Me.mLblCustom1.Name = "mLblCustom1"
        Me.mLblCustom1.Size = New System.Drawing.Size(104, 23)
        Me.mLblCustom1.TabIndex = 16
        Me.mLblCustom1.Text = "Custom 1"
        '
        'mTxtCustom1
        '
        Me.mTxtCustom1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom1.Location = New System.Drawing.Point(167, 159)
        Me.mTxtCustom1.Name = "mTxtCustom1"
        Me.mTxtCustom1.Size = New System.Drawing.Size(160, 21)
        Me.mTxtCustom1.TabIndex = 3
        Me.mTxtCustom1.Text = ""
        '
        'mLblCustom2
        '
        Me.mLblCustom2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCustom2.Location = New System.Drawing.Point(24, 192)
        Me.mLblCustom2.Name = "mLblCustom2"
        Me.mLblCustom2.Size = New System.Drawing.Size(104, 23)
        Me.mLblCustom2.TabIndex = 17
        Me.mLblCustom2.Text = "Custom 2"
        '
        'mTxtCustom2
        '
        Me.mTxtCustom2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom2.Location = New System.Drawing.Point(167, 194)
        Me.mTxtCustom2.Name = "mTxtCustom2"
        Me.mTxtCustom2.Size = New System.Drawing.Size(160, 21)
        Me.mTxtCustom2.TabIndex = 4
        Me.mTxtCustom2.Text = ""
        '
        'mLblCustom3
        '
        Me.mLblCustom3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCustom3.Location = New System.Drawing.Point(24, 224)
        Me.mLblCustom3.Name = "mLblCustom3"
        Me.mLblCustom3.Size = New System.Drawing.Size(104, 23)
        Me.mLblCustom3.TabIndex = 18
        Me.mLblCustom3.Text = "Custom 3"
        '
        'mTxtCustom3
        '
        Me.mTxtCustom3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom3.Location = New System.Drawing.Point(167, 222)
        Me.mTxtCustom3.Name = "mTxtCustom3"
        Me.mTxtCustom3.Size = New System.Drawing.Size(160, 21)
        Me.mTxtCustom3.TabIndex = 5
        Me.mTxtCustom3.Text = ""
        '
        'mCmbSkillset
        '
        Me.mCmbSkillset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbSkillset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbSkillset.Location = New System.Drawing.Point(167, 118)
        Me.mCmbSkillset.Name = "mCmbSkillset"
        Me.mCmbSkillset.Size = New System.Drawing.Size(160, 21)
        Me.mCmbSkillset.TabIndex = 19
        '
        'mLblDefaultSkillset
        '
        Me.mLblDefaultSkillset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDefaultSkillset.Location = New System.Drawing.Point(24, 120)
        Me.mLblDefaultSkillset.Name = "mLblDefaultSkillset"
        Me.mLblDefaultSkillset.Size = New System.Drawing.Size(136, 23)
        Me.mLblDefaultSkillset.TabIndex = 20
        Me.mLblDefaultSkillset.Text = "Default Skill Set"
        '
        'fWorkProduct
        '
        Me.AcceptButton = Me.mBtnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.mBtnCancel
        Me.ClientSize = New System.Drawing.Size(339, 316)
        Me.Controls.Add(Me.mCmbSkillset)
        Me.Controls.Add(Me.mLblDefaultSkillset)
        Me.Controls.Add(Me.mLblCustom3)
        Me.Controls.Add(Me.mTxtCustom3)
        Me.Controls.Add(Me.mLblCustom2)
        Me.Controls.Add(Me.mTxtCustom2)
        Me.Controls.Add(Me.mLblCustom1)
        Me.Controls.Add(Me.mTxtCustom1)
        Me.Controls.Add(Me.mCmbRating)
        Me.Controls.Add(Me.mLblRating)
        Me.Controls.Add(Me.mCmbActivity)
        Me.Controls.Add(Me.mLblActivity)
        Me.Controls.Add(Me.mLblDesc)
        Me.Controls.Add(Me.mTxtName)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fWorkProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Work Product"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
