Partial Class ccModelVarBox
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

    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblName As System.Windows.Forms.Label
    Friend WithEvents mLblConversion As System.Windows.Forms.Label
    Friend WithEvents mLbl As System.Windows.Forms.Label
    Friend WithEvents mLblDayToHour As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mTxtWeekToDay As System.Windows.Forms.TextBox
    Friend WithEvents mTxtDayToHour As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mTxtDayToHour = New System.Windows.Forms.TextBox
        Me.mTxtWeekToDay = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.mLblDayToHour = New System.Windows.Forms.Label
        Me.mLbl = New System.Windows.Forms.Label
        Me.mLblConversion = New System.Windows.Forms.Label
        Me.mLblName = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mTxtDayToHour)
        Me.mPanelTitle.Controls.Add(Me.mTxtWeekToDay)
        Me.mPanelTitle.Controls.Add(Me.Label3)
        Me.mPanelTitle.Controls.Add(Me.Label2)
        Me.mPanelTitle.Controls.Add(Me.Label1)
        Me.mPanelTitle.Controls.Add(Me.mLblDayToHour)
        Me.mPanelTitle.Controls.Add(Me.mLbl)
        Me.mPanelTitle.Controls.Add(Me.mLblConversion)
        Me.mPanelTitle.Controls.Add(Me.mLblName)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(800, 144)
        Me.mPanelTitle.TabIndex = 0
        '
        'mTxtDayToHour
        '
        Me.mTxtDayToHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtDayToHour.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtDayToHour.Location = New System.Drawing.Point(96, 88)
        Me.mTxtDayToHour.Name = "mTxtDayToHour"
        Me.mTxtDayToHour.Size = New System.Drawing.Size(56, 21)
        Me.mTxtDayToHour.TabIndex = 8
        Me.mTxtDayToHour.Text = ""
        '
        'mTxtWeekToDay
        '
        Me.mTxtWeekToDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtWeekToDay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtWeekToDay.Location = New System.Drawing.Point(96, 64)
        Me.mTxtWeekToDay.Name = "mTxtWeekToDay"
        Me.mTxtWeekToDay.Size = New System.Drawing.Size(56, 21)
        Me.mTxtWeekToDay.TabIndex = 7
        Me.mTxtWeekToDay.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(160, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "hours."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(160, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "days."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "1 day is"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblDayToHour
        '
        Me.mLblDayToHour.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDayToHour.Location = New System.Drawing.Point(8, 64)
        Me.mLblDayToHour.Name = "mLblDayToHour"
        Me.mLblDayToHour.TabIndex = 3
        Me.mLblDayToHour.Text = "1 week is"
        Me.mLblDayToHour.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLbl
        '
        Me.mLbl.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLbl.Location = New System.Drawing.Point(8, 120)
        Me.mLbl.Name = "mLbl"
        Me.mLbl.Size = New System.Drawing.Size(352, 23)
        Me.mLbl.TabIndex = 2
        Me.mLbl.Text = "Activity and Complexity Weights"
        '
        'mLblConversion
        '
        Me.mLblConversion.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblConversion.Location = New System.Drawing.Point(8, 40)
        Me.mLblConversion.Name = "mLblConversion"
        Me.mLblConversion.Size = New System.Drawing.Size(352, 23)
        Me.mLblConversion.TabIndex = 1
        Me.mLblConversion.Text = "Conversion Factors"
        '
        'mLblName
        '
        Me.mLblName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblName.Location = New System.Drawing.Point(8, 8)
        Me.mLblName.Name = "mLblName"
        Me.mLblName.Size = New System.Drawing.Size(352, 32)
        Me.mLblName.TabIndex = 0
        Me.mLblName.Text = "Modeling Variables"
        '
        'ccModelVarBox
        '
        Me.Controls.Add(Me.mPanelTitle)
        Me.Name = "ccModelVarBox"
        Me.Size = New System.Drawing.Size(800, 144)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
