Partial Class fSSTypes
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
    Friend WithEvents mListTypes As System.Windows.Forms.ListBox
    Friend WithEvents mTxtName As System.Windows.Forms.TextBox
    Friend WithEvents mBtnAdd As System.Windows.Forms.Button
    Friend WithEvents mBtnRename As System.Windows.Forms.Button
    Friend WithEvents mBtnDelete As System.Windows.Forms.Button
    Friend WithEvents mBtnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mListTypes = New System.Windows.Forms.ListBox
        Me.mTxtName = New System.Windows.Forms.TextBox
        Me.mBtnAdd = New System.Windows.Forms.Button
        Me.mBtnRename = New System.Windows.Forms.Button
        Me.mBtnDelete = New System.Windows.Forms.Button
        Me.mBtnClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Skill Set Types"
        '
        'mListTypes
        '
        Me.mListTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mListTypes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mListTypes.Location = New System.Drawing.Point(16, 32)
        Me.mListTypes.Name = "mListTypes"
        Me.mListTypes.Size = New System.Drawing.Size(200, 132)
        Me.mListTypes.TabIndex = 1
        '
        'mTxtName
        '
        Me.mTxtName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtName.Location = New System.Drawing.Point(16, 176)
        Me.mTxtName.Name = "mTxtName"
        Me.mTxtName.Size = New System.Drawing.Size(200, 21)
        Me.mTxtName.TabIndex = 2
        '
        'mBtnAdd
        '
        Me.mBtnAdd.Location = New System.Drawing.Point(232, 32)
        Me.mBtnAdd.Name = "mBtnAdd"
        Me.mBtnAdd.Size = New System.Drawing.Size(80, 24)
        Me.mBtnAdd.TabIndex = 3
        Me.mBtnAdd.Text = "Add"
        '
        'mBtnRename
        '
        Me.mBtnRename.Location = New System.Drawing.Point(232, 64)
        Me.mBtnRename.Name = "mBtnRename"
        Me.mBtnRename.Size = New System.Drawing.Size(80, 24)
        Me.mBtnRename.TabIndex = 4
        Me.mBtnRename.Text = "Rename"
        '
        'mBtnDelete
        '
        Me.mBtnDelete.Location = New System.Drawing.Point(232, 96)
        Me.mBtnDelete.Name = "mBtnDelete"
        Me.mBtnDelete.Size = New System.Drawing.Size(80, 24)
        Me.mBtnDelete.TabIndex = 5
        Me.mBtnDelete.Text = "Delete"
        '
        'mBtnClose
        '
        Me.mBtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnClose.Location = New System.Drawing.Point(232, 174)
        Me.mBtnClose.Name = "mBtnClose"
        Me.mBtnClose.Size = New System.Drawing.Size(80, 24)
        Me.mBtnClose.TabIndex = 6
        Me.mBtnClose.Text = "Close"
        '
        'fSSTypes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.mBtnClose
        Me.ClientSize = New System.Drawing.Size(330, 214)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mListTypes)
        Me.Controls.Add(Me.mTxtName)
        Me.Controls.Add(Me.mBtnAdd)
        Me.Controls.Add(Me.mBtnRename)
        Me.Controls.Add(Me.mBtnDelete)
        Me.Controls.Add(Me.mBtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSSTypes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Skill Set Types"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
