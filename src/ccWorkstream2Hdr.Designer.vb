Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Partial Class ccWorkstream2Hdr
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
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLabelDurationView As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mLabelDurationView = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLabelDurationView)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(136, 24)
        Me.mPanelTitle.TabIndex = 0
        '
        'mLabelDurationView
        '
        Me.mLabelDurationView.Location = New System.Drawing.Point(0, 0)
        Me.mLabelDurationView.Name = "mLabelDurationView"
        Me.mLabelDurationView.Size = New System.Drawing.Size(128, 23)
        Me.mLabelDurationView.TabIndex = 0
        Me.mLabelDurationView.Text = "Duration View:"
        '
        'ccWorkstream2Header
        '
        Me.Controls.Add(Me.mPanelTitle)
        Me.Name = "ccWorkstream2Header"
        Me.Size = New System.Drawing.Size(136, 24)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
