Partial Class ccWPSkillsetPanel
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mTxtPercent As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mCmbSkillset As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ccWPSkillsetPanel))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mCmbSkillset = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mTxtPercent = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.mCmbSkillset)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.mTxtPercent)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 40)
        Me.Panel1.TabIndex = 0
        '
        'mCmbSkillset
        '
        Me.mCmbSkillset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mCmbSkillset.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbSkillset.Location = New System.Drawing.Point(8, 8)
        Me.mCmbSkillset.Name = "mCmbSkillset"
        Me.mCmbSkillset.Size = New System.Drawing.Size(320, 21)
        Me.mCmbSkillset.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(416, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 16)
        Me.Button1.TabIndex = 2
        Me.Button1.TabStop = False
        '
        'mTxtPercent
        '
        Me.mTxtPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtPercent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtPercent.Location = New System.Drawing.Point(336, 8)
        Me.mTxtPercent.Name = "mTxtPercent"
        Me.mTxtPercent.Size = New System.Drawing.Size(64, 21)
        Me.mTxtPercent.TabIndex = 2
        Me.mTxtPercent.Text = "0%"
        Me.mTxtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ccWPSkillsetPanel
        '
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ccWPSkillsetPanel"
        Me.Size = New System.Drawing.Size(448, 40)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
