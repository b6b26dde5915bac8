Option Strict On
Option Explicit On 

Partial Public Class fFTE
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
    Friend WithEvents mBtnOk As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mTxtName As System.Windows.Forms.TextBox
    Friend WithEvents mLblDesc As System.Windows.Forms.Label
    Friend WithEvents mLblSkillset As System.Windows.Forms.Label
    Friend WithEvents mCmbSkillset As System.Windows.Forms.ComboBox
    Friend WithEvents mCmbWorkstream As System.Windows.Forms.ComboBox
    Friend WithEvents mLblWorkstream As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fFTE))
        Me.mBtnOk = New System.Windows.Forms.Button
        Me.mBtnCancel = New System.Windows.Forms.Button
        Me.mTxtName = New System.Windows.Forms.TextBox
        Me.mLblDesc = New System.Windows.Forms.Label
        Me.mLblSkillset = New System.Windows.Forms.Label
        Me.mCmbSkillset = New System.Windows.Forms.ComboBox
        Me.mCmbWorkstream = New System.Windows.Forms.ComboBox
        Me.mLblWorkstream = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mBtnOk
        '
        Me.mBtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnOk.Location = New System.Drawing.Point(64, 120)
        Me.mBtnOk.Name = "mBtnOk"
        Me.mBtnOk.TabIndex = 0
        Me.mBtnOk.Text = "OK"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(160, 120)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.TabIndex = 1
        Me.mBtnCancel.Text = "Cancel"
        '
        'mTxtName
        '
        Me.mTxtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtName.Location = New System.Drawing.Point(136, 24)
        Me.mTxtName.Name = "mTxtName"
        Me.mTxtName.Size = New System.Drawing.Size(160, 21)
        Me.mTxtName.TabIndex = 2
        Me.mTxtName.Text = ""
        '
        'mLblDesc
        '
        Me.mLblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDesc.Location = New System.Drawing.Point(24, 24)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(104, 23)
        Me.mLblDesc.TabIndex = 3
        Me.mLblDesc.Text = "Description"
        '
        'mLblSkillset
        '
        Me.mLblSkillset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSkillset.Location = New System.Drawing.Point(24, 56)
        Me.mLblSkillset.Name = "mLblSkillset"
        Me.mLblSkillset.TabIndex = 4
        Me.mLblSkillset.Text = "Skill Set"
        '
        'mCmbSkillset
        '
        Me.mCmbSkillset.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbSkillset.Location = New System.Drawing.Point(136, 56)
        Me.mCmbSkillset.Name = "mCmbSkillset"
        Me.mCmbSkillset.Size = New System.Drawing.Size(160, 21)
        Me.mCmbSkillset.TabIndex = 5
        '
        'mCmbWorkstream
        '
        Me.mCmbWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbWorkstream.Location = New System.Drawing.Point(136, 88)
        Me.mCmbWorkstream.Name = "mCmbWorkstream"
        Me.mCmbWorkstream.Size = New System.Drawing.Size(160, 21)
        Me.mCmbWorkstream.TabIndex = 7
        Me.mCmbWorkstream.Visible = False
        '
        'mLblWorkstream
        '
        Me.mLblWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWorkstream.Location = New System.Drawing.Point(24, 88)
        Me.mLblWorkstream.Name = "mLblWorkstream"
        Me.mLblWorkstream.TabIndex = 6
        Me.mLblWorkstream.Text = "Work Stream"
        Me.mLblWorkstream.Visible = False
        '
        'fFTE
        '
        Me.AcceptButton = Me.mBtnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.mBtnCancel
        Me.ClientSize = New System.Drawing.Size(312, 165)
        Me.Controls.Add(Me.mCmbWorkstream)
        Me.Controls.Add(Me.mLblWorkstream)
        Me.Controls.Add(Me.mCmbSkillset)
        Me.Controls.Add(Me.mLblSkillset)
        Me.Controls.Add(Me.mLblDesc)
        Me.Controls.Add(Me.mTxtName)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fFTE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add FTE"
        Me.ResumeLayout(False)

    End Sub

End Class
