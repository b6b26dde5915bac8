Partial Class fSkillsetAdd
    Inherits ciFormPopUp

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
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtOverhead As System.Windows.Forms.TextBox
    Friend WithEvents lblOverhead As System.Windows.Forms.Label
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents mCmbType As System.Windows.Forms.ComboBox
    Friend WithEvents mLblType As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFTECapacity As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fSkillsetAdd))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtOverhead = New System.Windows.Forms.TextBox
        Me.lblOverhead = New System.Windows.Forms.Label
        Me.lblRate = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.mCmbType = New System.Windows.Forms.ComboBox
        Me.mLblType = New System.Windows.Forms.Label
        Me.txtFTECapacity = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(128, 32)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(133, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(8, 32)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(113, 20)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name"
        '
        'txtRate
        '
        Me.txtRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRate.Location = New System.Drawing.Point(128, 64)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(64, 21)
        Me.txtRate.TabIndex = 1
        Me.txtRate.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(224, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(112, 224)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 26)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'txtOverhead
        '
        Me.txtOverhead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOverhead.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOverhead.Location = New System.Drawing.Point(128, 96)
        Me.txtOverhead.Name = "txtOverhead"
        Me.txtOverhead.Size = New System.Drawing.Size(64, 21)
        Me.txtOverhead.TabIndex = 2
        Me.txtOverhead.Text = ""
        '
        'lblOverhead
        '
        Me.lblOverhead.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverhead.Location = New System.Drawing.Point(8, 96)
        Me.lblOverhead.Name = "lblOverhead"
        Me.lblOverhead.Size = New System.Drawing.Size(113, 21)
        Me.lblOverhead.TabIndex = 6
        Me.lblOverhead.Text = "Overhead %"
        '
        'lblRate
        '
        Me.lblRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRate.Location = New System.Drawing.Point(8, 64)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(113, 21)
        Me.lblRate.TabIndex = 7
        Me.lblRate.Text = "Rate Per Hour"
        '
        'lblComments
        '
        Me.lblComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.Location = New System.Drawing.Point(8, 160)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(113, 21)
        Me.lblComments.TabIndex = 8
        Me.lblComments.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(128, 160)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(240, 20)
        Me.txtComments.TabIndex = 4
        Me.txtComments.Text = ""
        '
        'mCmbType
        '
        Me.mCmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbType.Location = New System.Drawing.Point(128, 128)
        Me.mCmbType.Name = "mCmbType"
        Me.mCmbType.Size = New System.Drawing.Size(184, 21)
        Me.mCmbType.TabIndex = 3
        '
        'mLblType
        '
        Me.mLblType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblType.Location = New System.Drawing.Point(8, 128)
        Me.mLblType.Name = "mLblType"
        Me.mLblType.Size = New System.Drawing.Size(113, 21)
        Me.mLblType.TabIndex = 10
        Me.mLblType.Text = "Type"
        '
        'txtFTECapacity
        '
        Me.txtFTECapacity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTECapacity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFTECapacity.Location = New System.Drawing.Point(128, 192)
        Me.txtFTECapacity.Multiline = True
        Me.txtFTECapacity.Name = "txtFTECapacity"
        Me.txtFTECapacity.Size = New System.Drawing.Size(64, 20)
        Me.txtFTECapacity.TabIndex = 11
        Me.txtFTECapacity.Text = "1.0"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "FTE Capacity"
        '
        'fSkillsetAdd
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 261)
        Me.Controls.Add(Me.txtFTECapacity)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mLblType)
        Me.Controls.Add(Me.mCmbType)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtOverhead)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.lblOverhead)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fSkillsetAdd"
        Me.Text = "Skill Set"
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.lblOverhead, 0)
        Me.Controls.SetChildIndex(Me.lblRate, 0)
        Me.Controls.SetChildIndex(Me.lblComments, 0)
        Me.Controls.SetChildIndex(Me.txtName, 0)
        Me.Controls.SetChildIndex(Me.txtRate, 0)
        Me.Controls.SetChildIndex(Me.txtOverhead, 0)
        Me.Controls.SetChildIndex(Me.txtComments, 0)
        Me.Controls.SetChildIndex(Me.mCmbType, 0)
        Me.Controls.SetChildIndex(Me.mLblType, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtFTECapacity, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
