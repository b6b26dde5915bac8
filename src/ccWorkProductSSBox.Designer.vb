Option Strict On
Option Explicit On 
Option Compare Binary

Partial Class ccWorkProductSSBox
    Inherits System.Windows.Forms.UserControl

    'Dispose overridden to clean up the component list 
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
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblSummary As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mLblSummary = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLblSummary)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(1088, 40)
        Me.mPanelTitle.TabIndex = 1
        '
        'mLblSummary
        '
        Me.mLblSummary.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblSummary.Location = New System.Drawing.Point(0, 16)
        Me.mLblSummary.Name = "mLblSummary"
        Me.mLblSummary.Size = New System.Drawing.Size(248, 23)
        Me.mLblSummary.TabIndex = 0
        Me.mLblSummary.Text = "Skill Set FTE Equivalent"
        Me.mLblSummary.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ccWorkProductSSBox
        '
        Me.Controls.Add(Me.mPanelTitle)
        Me.Name = "ccWorkProductSSBox"
        Me.Size = New System.Drawing.Size(1088, 42)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
