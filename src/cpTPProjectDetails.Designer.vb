Partial Class cpTPProjectDetails
    Inherits System.Windows.Forms.Form

    Friend WithEvents mButtonOK As System.Windows.Forms.Button
    Friend WithEvents mTextRef As System.Windows.Forms.TextBox
    Friend WithEvents mLabelReference As System.Windows.Forms.Label
    Friend WithEvents mTextName As System.Windows.Forms.TextBox
    Friend WithEvents mLabelName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mTxtCustom1 As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCustom2 As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCustom3 As System.Windows.Forms.TextBox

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mButtonOK = New System.Windows.Forms.Button
        Me.mTextRef = New System.Windows.Forms.TextBox
        Me.mLabelReference = New System.Windows.Forms.Label
        Me.mTextName = New System.Windows.Forms.TextBox
        Me.mLabelName = New System.Windows.Forms.Label
        Me.mTxtCustom1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.mTxtCustom2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.mTxtCustom3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mButtonOK
        '
        Me.mButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mButtonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mButtonOK.Location = New System.Drawing.Point(265, 185)
        Me.mButtonOK.Name = "mButtonOK"
        Me.mButtonOK.Size = New System.Drawing.Size(48, 23)
        Me.mButtonOK.TabIndex = 0
        Me.mButtonOK.Text = "OK"
        '
        'mTextRef
        '
        Me.mTextRef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextRef.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextRef.Location = New System.Drawing.Point(120, 40)
        Me.mTextRef.Name = "mTextRef"
        Me.mTextRef.Size = New System.Drawing.Size(192, 21)
        Me.mTextRef.TabIndex = 8
        Me.mTextRef.Text = "reference"
        '
        'mLabelReference
        '
        Me.mLabelReference.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelReference.Location = New System.Drawing.Point(7, 40)
        Me.mLabelReference.Name = "mLabelReference"
        Me.mLabelReference.Size = New System.Drawing.Size(113, 16)
        Me.mLabelReference.TabIndex = 7
        Me.mLabelReference.Text = "Reference:"
        '
        'mTextName
        '
        Me.mTextName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextName.Location = New System.Drawing.Point(120, 8)
        Me.mTextName.Name = "mTextName"
        Me.mTextName.Size = New System.Drawing.Size(192, 21)
        Me.mTextName.TabIndex = 6
        Me.mTextName.Text = "name"
        '
        'mLabelName
        '
        Me.mLabelName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelName.Location = New System.Drawing.Point(8, 8)
        Me.mLabelName.Name = "mLabelName"
        Me.mLabelName.Size = New System.Drawing.Size(112, 16)
        Me.mLabelName.TabIndex = 5
        Me.mLabelName.Text = "Name:"
        '
        'mTxtCustom1
        '
        Me.mTxtCustom1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom1.Location = New System.Drawing.Point(144, 72)
        Me.mTxtCustom1.Name = "mTxtCustom1"
        Me.mTxtCustom1.Size = New System.Drawing.Size(168, 21)
        Me.mTxtCustom1.TabIndex = 10
        Me.mTxtCustom1.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "WP Custom 1:"
        '
        'mTxtCustom2
        '
        Me.mTxtCustom2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom2.Location = New System.Drawing.Point(144, 104)
        Me.mTxtCustom2.Name = "mTxtCustom2"
        Me.mTxtCustom2.Size = New System.Drawing.Size(168, 21)
        Me.mTxtCustom2.TabIndex = 12
        Me.mTxtCustom2.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "WP Custom 2:"
        '
        'mTxtCustom3
        '
        Me.mTxtCustom3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCustom3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtCustom3.Location = New System.Drawing.Point(144, 136)
        Me.mTxtCustom3.Name = "mTxtCustom3"
        Me.mTxtCustom3.Size = New System.Drawing.Size(168, 21)
        Me.mTxtCustom3.TabIndex = 14
        Me.mTxtCustom3.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "WP Custom 3:"
        '
        'cpTPProjectDetails
        '
        Me.AcceptButton = Me.mButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.mButtonOK
        Me.ClientSize = New System.Drawing.Size(318, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.mTxtCustom3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.mTxtCustom2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.mTxtCustom1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mTextRef)
        Me.Controls.Add(Me.mLabelReference)
        Me.Controls.Add(Me.mTextName)
        Me.Controls.Add(Me.mLabelName)
        Me.Controls.Add(Me.mButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "cpTPProjectDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
