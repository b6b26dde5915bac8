Public Class ccModelVarStageRow
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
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
    Friend WithEvents mBtnApplyAll As System.Windows.Forms.Button
    Friend WithEvents mTxtCreateHigh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mTxtChangeHigh As System.Windows.Forms.TextBox
    Friend WithEvents mTxtReviewHigh As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCreateMed As System.Windows.Forms.TextBox
    Friend WithEvents mTxtChangeMed As System.Windows.Forms.TextBox
    Friend WithEvents mTxtReviewMed As System.Windows.Forms.TextBox
    Friend WithEvents mTxtCreateLow As System.Windows.Forms.TextBox
    Friend WithEvents mTxtChangeLow As System.Windows.Forms.TextBox
    Friend WithEvents mTxtReviewLow As System.Windows.Forms.TextBox
    Friend WithEvents mLblStage As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mLblTask As System.Windows.Forms.Label
    Friend WithEvents mLblPercent As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mBtnApplyAll = New System.Windows.Forms.Button
        Me.mLblStage = New System.Windows.Forms.Label
        Me.mTxtCreateHigh = New System.Windows.Forms.TextBox
        Me.mTxtChangeHigh = New System.Windows.Forms.TextBox
        Me.mTxtReviewHigh = New System.Windows.Forms.TextBox
        Me.mTxtCreateMed = New System.Windows.Forms.TextBox
        Me.mTxtChangeMed = New System.Windows.Forms.TextBox
        Me.mTxtReviewMed = New System.Windows.Forms.TextBox
        Me.mTxtCreateLow = New System.Windows.Forms.TextBox
        Me.mTxtChangeLow = New System.Windows.Forms.TextBox
        Me.mTxtReviewLow = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.mLblTask = New System.Windows.Forms.Label
        Me.mLblPercent = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mBtnApplyAll)
        Me.mPanelTitle.Controls.Add(Me.mLblStage)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(792, 40)
        Me.mPanelTitle.TabIndex = 0
        '
        'mBtnApplyAll
        '
        Me.mBtnApplyAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnApplyAll.Location = New System.Drawing.Point(632, 8)
        Me.mBtnApplyAll.Name = "mBtnApplyAll"
        Me.mBtnApplyAll.Size = New System.Drawing.Size(144, 23)
        Me.mBtnApplyAll.TabIndex = 1
        Me.mBtnApplyAll.Text = "Apply To All"
        '
        'mLblStage
        '
        Me.mLblStage.Location = New System.Drawing.Point(32, 0)
        Me.mLblStage.Name = "mLblStage"
        Me.mLblStage.Size = New System.Drawing.Size(192, 40)
        Me.mLblStage.TabIndex = 0
        Me.mLblStage.Text = "Stage Name"
        Me.mLblStage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblStage.UseMnemonic = False
        '
        'mTxtCreateHigh
        '
        Me.mTxtCreateHigh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCreateHigh.Location = New System.Drawing.Point(160, 72)
        Me.mTxtCreateHigh.Name = "mTxtCreateHigh"
        Me.mTxtCreateHigh.Size = New System.Drawing.Size(64, 21)
        Me.mTxtCreateHigh.TabIndex = 1
        Me.mTxtCreateHigh.Text = ""
        '
        'mTxtChangeHigh
        '
        Me.mTxtChangeHigh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtChangeHigh.Location = New System.Drawing.Point(232, 72)
        Me.mTxtChangeHigh.Name = "mTxtChangeHigh"
        Me.mTxtChangeHigh.Size = New System.Drawing.Size(64, 21)
        Me.mTxtChangeHigh.TabIndex = 2
        Me.mTxtChangeHigh.Text = ""
        '
        'mTxtReviewHigh
        '
        Me.mTxtReviewHigh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtReviewHigh.Location = New System.Drawing.Point(304, 72)
        Me.mTxtReviewHigh.Name = "mTxtReviewHigh"
        Me.mTxtReviewHigh.Size = New System.Drawing.Size(64, 21)
        Me.mTxtReviewHigh.TabIndex = 3
        Me.mTxtReviewHigh.Text = ""
        '
        'mTxtCreateMed
        '
        Me.mTxtCreateMed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCreateMed.Location = New System.Drawing.Point(160, 96)
        Me.mTxtCreateMed.Name = "mTxtCreateMed"
        Me.mTxtCreateMed.Size = New System.Drawing.Size(64, 21)
        Me.mTxtCreateMed.TabIndex = 4
        Me.mTxtCreateMed.Text = ""
        '
        'mTxtChangeMed
        '
        Me.mTxtChangeMed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtChangeMed.Location = New System.Drawing.Point(232, 96)
        Me.mTxtChangeMed.Name = "mTxtChangeMed"
        Me.mTxtChangeMed.Size = New System.Drawing.Size(64, 21)
        Me.mTxtChangeMed.TabIndex = 5
        Me.mTxtChangeMed.Text = ""
        '
        'mTxtReviewMed
        '
        Me.mTxtReviewMed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtReviewMed.Location = New System.Drawing.Point(304, 96)
        Me.mTxtReviewMed.Name = "mTxtReviewMed"
        Me.mTxtReviewMed.Size = New System.Drawing.Size(64, 21)
        Me.mTxtReviewMed.TabIndex = 6
        Me.mTxtReviewMed.Text = ""
        '
        'mTxtCreateLow
        '
        Me.mTxtCreateLow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtCreateLow.Location = New System.Drawing.Point(160, 120)
        Me.mTxtCreateLow.Name = "mTxtCreateLow"
        Me.mTxtCreateLow.Size = New System.Drawing.Size(64, 21)
        Me.mTxtCreateLow.TabIndex = 7
        Me.mTxtCreateLow.Text = ""
        '
        'mTxtChangeLow
        '
        Me.mTxtChangeLow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtChangeLow.Location = New System.Drawing.Point(232, 120)
        Me.mTxtChangeLow.Name = "mTxtChangeLow"
        Me.mTxtChangeLow.Size = New System.Drawing.Size(64, 21)
        Me.mTxtChangeLow.TabIndex = 8
        Me.mTxtChangeLow.Text = ""
        '
        'mTxtReviewLow
        '
        Me.mTxtReviewLow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtReviewLow.Location = New System.Drawing.Point(304, 120)
        Me.mTxtReviewLow.Name = "mTxtReviewLow"
        Me.mTxtReviewLow.Size = New System.Drawing.Size(64, 21)
        Me.mTxtReviewLow.TabIndex = 9
        Me.mTxtReviewLow.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Create"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(96, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Low"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(96, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Medium"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(96, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "High"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(232, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Change"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(304, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Review"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(384, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "(Days)"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(480, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 23)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Tasks"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(720, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "%"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mLblTask
        '
        Me.mLblTask.Location = New System.Drawing.Point(480, 72)
        Me.mLblTask.Name = "mLblTask"
        Me.mLblTask.Size = New System.Drawing.Size(232, 40)
        Me.mLblTask.TabIndex = 19
        Me.mLblTask.Text = "Task"
        Me.mLblTask.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblTask.Visible = False
        '
        'mLblPercent
        '
        Me.mLblPercent.Location = New System.Drawing.Point(720, 72)
        Me.mLblPercent.Name = "mLblPercent"
        Me.mLblPercent.Size = New System.Drawing.Size(64, 40)
        Me.mLblPercent.TabIndex = 20
        Me.mLblPercent.Text = "%"
        Me.mLblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.mLblPercent.Visible = False
        '
        'ccModelVarStageRow
        '
        Me.Controls.Add(Me.mLblPercent)
        Me.Controls.Add(Me.mLblTask)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.mTxtReviewLow)
        Me.Controls.Add(Me.mTxtChangeLow)
        Me.Controls.Add(Me.mTxtCreateLow)
        Me.Controls.Add(Me.mTxtReviewMed)
        Me.Controls.Add(Me.mTxtChangeMed)
        Me.Controls.Add(Me.mTxtCreateMed)
        Me.Controls.Add(Me.mTxtReviewHigh)
        Me.Controls.Add(Me.mTxtChangeHigh)
        Me.Controls.Add(Me.mTxtCreateHigh)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccModelVarStageRow"
        Me.Size = New System.Drawing.Size(800, 152)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
