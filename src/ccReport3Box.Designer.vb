Partial Public Class ccReport3Box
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

    Friend WithEvents mLblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mLblStageName As System.Windows.Forms.Label
    Friend WithEvents mLblStageDate As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mLblTitle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.mLblStageName = New System.Windows.Forms.Label
        Me.mLblStageDate = New System.Windows.Forms.Label
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.mBtnReport = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mLblTitle
        '
        Me.mLblTitle.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblTitle.Location = New System.Drawing.Point(0, 0)
        Me.mLblTitle.Name = "mLblTitle"
        Me.mLblTitle.Size = New System.Drawing.Size(368, 23)
        Me.mLblTitle.TabIndex = 0
        Me.mLblTitle.Text = "Skill Set Detail by Stage"
        Me.mLblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(224, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mLblStageName
        '
        Me.mLblStageName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStageName.Location = New System.Drawing.Point(224, 24)
        Me.mLblStageName.Name = "mLblStageName"
        Me.mLblStageName.Size = New System.Drawing.Size(128, 23)
        Me.mLblStageName.TabIndex = 2
        Me.mLblStageName.Text = " Stage Name"
        Me.mLblStageName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mLblStageDate
        '
        Me.mLblStageDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStageDate.Location = New System.Drawing.Point(224, 48)
        Me.mLblStageDate.Name = "mLblStageDate"
        Me.mLblStageDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblStageDate.TabIndex = 3
        Me.mLblStageDate.Text = "StageDate"
        Me.mLblStageDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mBtnReport
        '
        Me.mBtnReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnReport.Location = New System.Drawing.Point(8, 24)
        Me.mBtnReport.Name = "mBtnReport"
        Me.mBtnReport.Size = New System.Drawing.Size(120, 23)
        Me.mBtnReport.TabIndex = 7
        Me.mBtnReport.Text = "Export to Excel"
        '
        'ccReport3Box
        '
        Me.Controls.Add(Me.mBtnReport)
        Me.Controls.Add(Me.mLblStageDate)
        Me.Controls.Add(Me.mLblStageName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.mLblTitle)
        Me.Name = "ccReport3Box"
        Me.Size = New System.Drawing.Size(1088, 72)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mBtnReport As System.Windows.Forms.Button

End Class
