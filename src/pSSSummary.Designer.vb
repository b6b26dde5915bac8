<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pSSSummary
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mPanel As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mLblHeader As System.Windows.Forms.Label
    Friend WithEvents mLblNormal As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mLblProgram As System.Windows.Forms.Label
    Friend WithEvents mBtnExport As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mLblHeader = New System.Windows.Forms.Label
        Me.mLblNormal = New System.Windows.Forms.Label
        Me.mPanel = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.mLblProgram = New System.Windows.Forms.Label
        Me.mBtnExport = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mLblHeader
        '
        Me.mLblHeader.BackColor = System.Drawing.Color.MidnightBlue
        Me.mLblHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblHeader.ForeColor = System.Drawing.Color.White
        Me.mLblHeader.Location = New System.Drawing.Point(312, 16)
        Me.mLblHeader.Name = "mLblHeader"
        Me.mLblHeader.Size = New System.Drawing.Size(216, 23)
        Me.mLblHeader.TabIndex = 1
        Me.mLblHeader.Text = "Program"
        Me.mLblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mLblNormal
        '
        Me.mLblNormal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mLblNormal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblNormal.ForeColor = System.Drawing.Color.Black
        Me.mLblNormal.Location = New System.Drawing.Point(536, 16)
        Me.mLblNormal.Name = "mLblNormal"
        Me.mLblNormal.Size = New System.Drawing.Size(216, 23)
        Me.mLblNormal.TabIndex = 2
        Me.mLblNormal.Text = "Description"
        Me.mLblNormal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mPanel
        '
        Me.mPanel.AutoScroll = True
        Me.mPanel.Location = New System.Drawing.Point(16, 48)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(904, 576)
        Me.mPanel.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Program:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblProgram
        '
        Me.mLblProgram.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblProgram.Location = New System.Drawing.Point(88, 16)
        Me.mLblProgram.Name = "mLblProgram"
        Me.mLblProgram.Size = New System.Drawing.Size(280, 23)
        Me.mLblProgram.TabIndex = 8
        Me.mLblProgram.Text = "prog"
        Me.mLblProgram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mBtnExport
        '
        Me.mBtnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnExport.Location = New System.Drawing.Point(792, 16)
        Me.mBtnExport.Name = "mBtnExport"
        Me.mBtnExport.Size = New System.Drawing.Size(120, 23)
        Me.mBtnExport.TabIndex = 9
        Me.mBtnExport.Text = "Export to Excel"
        '
        'pSSSummary
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.mBtnExport)
        Me.Controls.Add(Me.mLblProgram)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mPanel)
        Me.Controls.Add(Me.mLblNormal)
        Me.Controls.Add(Me.mLblHeader)
        Me.Name = "pSSSummary"
        Me.Size = New System.Drawing.Size(940, 640)
        Me.ResumeLayout(False)

    End Sub

End Class
