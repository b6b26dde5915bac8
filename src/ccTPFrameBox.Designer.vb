Option Strict On
Option Explicit On 
Option Compare Binary

Partial Class ccTPFrameBox
    Inherits System.Windows.Forms.UserControl

    'Dispose overridden to clean up the component list
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
                mTPProject = Nothing
                mTitle = Nothing
                mLinks = Nothing
                mHeader = Nothing
                mFooter = Nothing
                mRows = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer 
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mPanelHead As System.Windows.Forms.Panel
    Friend WithEvents mExampleLink As System.Windows.Forms.LinkLabel
    Friend WithEvents mTitleLabel As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer 
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor. 
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelHead = New System.Windows.Forms.Panel
        Me.mExampleLink = New System.Windows.Forms.LinkLabel
        Me.mTitleLabel = New System.Windows.Forms.Label
        Me.mPanelHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelHead
        '
        Me.mPanelHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelHead.Controls.Add(Me.mExampleLink)
        Me.mPanelHead.Controls.Add(Me.mTitleLabel)
        Me.mPanelHead.Location = New System.Drawing.Point(0, 0)
        Me.mPanelHead.Name = "mPanelHead"
        Me.mPanelHead.Size = New System.Drawing.Size(768, 104)
        Me.mPanelHead.TabIndex = 0
        '
        'mExampleLink
        '
        Me.mExampleLink.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mExampleLink.LinkColor = System.Drawing.Color.DarkRed
        Me.mExampleLink.Location = New System.Drawing.Point(8, 80)
        Me.mExampleLink.Name = "mExampleLink"
        Me.mExampleLink.Size = New System.Drawing.Size(160, 23)
        Me.mExampleLink.TabIndex = 3
        Me.mExampleLink.TabStop = True
        Me.mExampleLink.Text = "To Skill Set Detail"
        Me.mExampleLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mExampleLink.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mTitleLabel
        '
        Me.mTitleLabel.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTitleLabel.Location = New System.Drawing.Point(8, 0)
        Me.mTitleLabel.Name = "mTitleLabel"
        Me.mTitleLabel.Size = New System.Drawing.Size(384, 32)
        Me.mTitleLabel.TabIndex = 0
        Me.mTitleLabel.Text = "Title"
        Me.mTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mTitleLabel.UseMnemonic = False
        '
        'ccTPFrameBox
        '
        Me.Controls.Add(Me.mPanelHead)
        Me.Name = "ccTPFrameBox"
        Me.Size = New System.Drawing.Size(768, 136)
        Me.mPanelHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
