Partial Class ccFTEWSBox
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents mPanelHead As System.Windows.Forms.Panel
    Friend WithEvents mLblWorkstream As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelHead = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.mLblWorkstream = New System.Windows.Forms.Label()
        Me.mPanelHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelHead
        '
        Me.mPanelHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelHead.Controls.Add(Me.LinkLabel1)
        Me.mPanelHead.Controls.Add(Me.mLblWorkstream)
        Me.mPanelHead.Location = New System.Drawing.Point(0, 0)
        Me.mPanelHead.Name = "mPanelHead"
        Me.mPanelHead.Size = New System.Drawing.Size(768, 104)
        Me.mPanelHead.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.DarkRed
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 80)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(256, 23)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "To Skill Set Detail"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mLblWorkstream
        '
        Me.mLblWorkstream.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWorkstream.Location = New System.Drawing.Point(8, 0)
        Me.mLblWorkstream.Name = "mLblWorkstream"
        Me.mLblWorkstream.Size = New System.Drawing.Size(384, 32)
        Me.mLblWorkstream.TabIndex = 0
        Me.mLblWorkstream.Text = "Workstream Name"
        Me.mLblWorkstream.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblWorkstream.UseMnemonic = False
        '
        'ccFTEWSBox
        '
        Me.Controls.Add(Me.mPanelHead)
        Me.Name = "ccFTEWSBox"
        Me.Size = New System.Drawing.Size(768, 136)
        Me.mPanelHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
