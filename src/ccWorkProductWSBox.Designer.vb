Partial Class ccWorkProductWSBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mPanelHead As System.Windows.Forms.Panel
    Friend WithEvents mLblWorkstream As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mBtnImport As System.Windows.Forms.Button
    Friend WithEvents mBtnExport As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanelHead = New System.Windows.Forms.Panel()
        Me.mBtnImport = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.mLblWorkstream = New System.Windows.Forms.Label()
        Me.mBtnExport = New System.Windows.Forms.Button()
        Me.mPanelHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelHead
        '
        Me.mPanelHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelHead.Controls.Add(Me.mBtnExport)
        Me.mPanelHead.Controls.Add(Me.mBtnImport)
        Me.mPanelHead.Controls.Add(Me.LinkLabel1)
        Me.mPanelHead.Controls.Add(Me.mLblWorkstream)
        Me.mPanelHead.Location = New System.Drawing.Point(0, 0)
        Me.mPanelHead.Name = "mPanelHead"
        Me.mPanelHead.Size = New System.Drawing.Size(768, 104)
        Me.mPanelHead.TabIndex = 0
        '
        'mBtnImport
        '
        Me.mBtnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnImport.Location = New System.Drawing.Point(8, 40)
        Me.mBtnImport.Name = "mBtnImport"
        Me.mBtnImport.Size = New System.Drawing.Size(88, 23)
        Me.mBtnImport.TabIndex = 4
        Me.mBtnImport.Text = "Import"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.DarkRed
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 80)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(160, 23)
        Me.LinkLabel1.TabIndex = 3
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
        'mBtnExport
        '
        Me.mBtnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnExport.Location = New System.Drawing.Point(112, 40)
        Me.mBtnExport.Name = "mBtnExport"
        Me.mBtnExport.Size = New System.Drawing.Size(88, 23)
        Me.mBtnExport.TabIndex = 5
        Me.mBtnExport.Text = "Export"
        '
        'ccWorkProductWSBox
        '
        Me.Controls.Add(Me.mPanelHead)
        Me.Name = "ccWorkProductWSBox"
        Me.Size = New System.Drawing.Size(768, 136)
        Me.mPanelHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
