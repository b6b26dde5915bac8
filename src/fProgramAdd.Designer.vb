<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fProgramAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mTxtName As System.Windows.Forms.TextBox
    Friend WithEvents mBtnSave As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mTxtDescription As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fProgramAdd))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mTxtName = New System.Windows.Forms.TextBox()
        Me.mTxtDescription = New System.Windows.Forms.TextBox()
        Me.mBtnSave = New System.Windows.Forms.Button()
        Me.mBtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Program Name"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description"
        '
        'mTxtName
        '
        Me.mTxtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtName.Location = New System.Drawing.Point(184, 16)
        Me.mTxtName.Name = "mTxtName"
        Me.mTxtName.Size = New System.Drawing.Size(320, 23)
        Me.mTxtName.TabIndex = 2
        Me.mTxtName.Text = ""
        '
        'mTxtDescription
        '
        Me.mTxtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtDescription.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtDescription.Location = New System.Drawing.Point(184, 56)
        Me.mTxtDescription.Multiline = True
        Me.mTxtDescription.Name = "mTxtDescription"
        Me.mTxtDescription.Size = New System.Drawing.Size(320, 72)
        Me.mTxtDescription.TabIndex = 3
        Me.mTxtDescription.Text = ""
        '
        'mBtnSave
        '
        Me.mBtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mBtnSave.Location = New System.Drawing.Point(184, 144)
        Me.mBtnSave.Name = "mBtnSave"
        Me.mBtnSave.Size = New System.Drawing.Size(88, 23)
        Me.mBtnSave.TabIndex = 4
        Me.mBtnSave.Text = "Save"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mBtnCancel.Location = New System.Drawing.Point(296, 144)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.Size = New System.Drawing.Size(88, 23)
        Me.mBtnCancel.TabIndex = 5
        Me.mBtnCancel.Text = "Cancel"
        '
        'fProgramAdd
        '
        Me.AcceptButton = Me.mBtnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.CancelButton = Me.mBtnCancel
        Me.ClientSize = New System.Drawing.Size(608, 181)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnSave)
        Me.Controls.Add(Me.mTxtDescription)
        Me.Controls.Add(Me.mTxtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fProgramAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Program"
        Me.ResumeLayout(False)

    End Sub

End Class
