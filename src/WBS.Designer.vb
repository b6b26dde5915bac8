Partial Public Class ccStageSlider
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
    Friend WithEvents mLabelTitle As System.Windows.Forms.Label
    Friend WithEvents mLabelDuration As System.Windows.Forms.Label
    Friend WithEvents mPanelLeft As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLabelTitle = New System.Windows.Forms.Label()
        Me.mLabelDuration = New System.Windows.Forms.Label()
        Me.mPanelLeft = New System.Windows.Forms.Panel()
        Me.mPanelLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'mLabelTitle
        '
        Me.mLabelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.mLabelTitle.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.mLabelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mLabelTitle.Name = "mLabelTitle"
        Me.mLabelTitle.Size = New System.Drawing.Size(366, 54)
        Me.mLabelTitle.TabIndex = 1
        Me.mLabelTitle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'mLabelDuration
        '
        Me.mLabelDuration.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mLabelDuration.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.mLabelDuration.Location = New System.Drawing.Point(0, 30)
        Me.mLabelDuration.Name = "mLabelDuration"
        Me.mLabelDuration.Size = New System.Drawing.Size(366, 24)
        Me.mLabelDuration.TabIndex = 2
        Me.mLabelDuration.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mPanelLeft
        '
        Me.mPanelLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelLeft.Controls.Add(Me.mLabelDuration)
        Me.mPanelLeft.Controls.Add(Me.mLabelTitle)
        Me.mPanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mPanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.mPanelLeft.Name = "mPanelLeft"
        Me.mPanelLeft.Size = New System.Drawing.Size(368, 56)
        Me.mPanelLeft.TabIndex = 3
        '
        'ccStageSlider
        '
        Me.Controls.Add(Me.mPanelLeft)
        Me.Name = "ccStageSlider"
        Me.Size = New System.Drawing.Size(368, 56)
        Me.mPanelLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Public Class ccTaskPanel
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
    Friend WithEvents mTxtTask As System.Windows.Forms.TextBox
    Friend WithEvents mTxtPercent As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ccTaskPanel))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mTxtPercent = New System.Windows.Forms.TextBox()
        Me.mTxtTask = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.mTxtPercent)
        Me.Panel1.Controls.Add(Me.mTxtTask)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 40)
        Me.Panel1.TabIndex = 0
        '
        'mTxtPercent
        '
        Me.mTxtPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtPercent.Location = New System.Drawing.Point(336, 8)
        Me.mTxtPercent.Name = "mTxtPercent"
        Me.mTxtPercent.Size = New System.Drawing.Size(64, 20)
        Me.mTxtPercent.TabIndex = 1
        Me.mTxtPercent.Text = "0%"
        Me.mTxtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mTxtTask
        '
        Me.mTxtTask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtTask.Location = New System.Drawing.Point(8, 8)
        Me.mTxtTask.Name = "mTxtTask"
        Me.mTxtTask.Size = New System.Drawing.Size(320, 20)
        Me.mTxtTask.TabIndex = 0
        Me.mTxtTask.Text = ""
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
        'ccTaskPanel
        '
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ccTaskPanel"
        Me.Size = New System.Drawing.Size(448, 40)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Public Class ccTotalRowCell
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
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mTextBox As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanel = New System.Windows.Forms.Panel()
        Me.mTextBox = New System.Windows.Forms.TextBox()
        Me.mPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanel
        '
        Me.mPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanel.Controls.Add(Me.mTextBox)
        Me.mPanel.Location = New System.Drawing.Point(0, 0)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(100, 24)
        Me.mPanel.TabIndex = 0
        '
        'mTextBox
        '
        Me.mTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextBox.Location = New System.Drawing.Point(0, 0)
        Me.mTextBox.Name = "mTextBox"
        Me.mTextBox.ReadOnly = True
        Me.mTextBox.Size = New System.Drawing.Size(98, 21)
        Me.mTextBox.TabIndex = 1
        Me.mTextBox.Text = "mTextBox"
        '
        'ccTotalRowCell
        '
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccTotalRowCell"
        Me.Size = New System.Drawing.Size(100, 24)
        Me.mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
