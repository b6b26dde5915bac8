Option Strict On
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ccWorkProductWSCellRO
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Friend WithEvents mTextBox As System.Windows.Forms.TextBox
    Friend WithEvents mLblSkill As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mTextBox = New System.Windows.Forms.TextBox
        Me.mLblSkill = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mTextBox
        '
        Me.mTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.mTextBox.Enabled = False
        Me.mTextBox.Location = New System.Drawing.Point(146, 0)
        Me.mTextBox.Name = "mTextBox"
        Me.mTextBox.Size = New System.Drawing.Size(56, 20)
        Me.mTextBox.TabIndex = 2
        Me.mTextBox.Text = ""
        Me.mTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mLblSkill
        '
        Me.mLblSkill.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.mLblSkill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblSkill.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSkill.Location = New System.Drawing.Point(0, 0)
        Me.mLblSkill.Name = "mLblSkill"
        Me.mLblSkill.Size = New System.Drawing.Size(146, 20)
        Me.mLblSkill.TabIndex = 3
        Me.mLblSkill.Text = "Skill Set"
        Me.mLblSkill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblSkill.UseMnemonic = False
        '
        'ccWorkProductWSCellRO
        '
        Me.Controls.Add(Me.mLblSkill)
        Me.Controls.Add(Me.mTextBox)
        Me.Name = "ccWorkProductWSCellRO"
        Me.Size = New System.Drawing.Size(202, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
