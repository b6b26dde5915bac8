''' <summary>
''' A header strip whose columns match ccFTEWSRow: one 128-wide label per project stage, followed by
''' a bold TOTAL label. Each label is placed at the running X position and moves it right by its
''' width. The panel and control widths then fit all columns, so every header sits above the cell it
''' names.
''' </summary>
Public Class ccFTEWSRowHead

    Friend mTPProject As sTPProject
    Friend mTotalLabel As Label

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject)
        MyClass.New()
        Me.mTPProject = pTPProject
        ' With zero stages, the placeholder text says so. Otherwise it is hidden and the stage
        ' labels take its place.
        If mTPProject.Stages.Count = 0 Then
            Me.mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If

        Dim wLbl As Label
        Dim wpos As Point = New Point(0, 0)
        For Each wStage As sStage In mTPProject.Stages.Stages
            wLbl = New Label()
            wLbl.BorderStyle = BorderStyle.FixedSingle
            wLbl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            wLbl.Location = wpos
            wLbl.Name = "lbl"
            ' The width of 128 matches the row cells so the columns align, and the height of 40
            ' gives the header two lines of room.
            wLbl.Size = New System.Drawing.Size(128, 40)
            wLbl.TabIndex = 0
            wLbl.Text = wStage.Name
            wLbl.TextAlign = ContentAlignment.MiddleCenter
            wLbl.BackColor = Color.WhiteSmoke
            mPanelStage.Controls.Add(wLbl)
            wpos.X += wLbl.Width
        Next

        ' The total column ends the strip, in bold to set it apart from the stage names.
        wLbl = New Label()
        wLbl.BorderStyle = BorderStyle.FixedSingle
        wLbl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        wLbl.Location = wpos
        wLbl.Name = "lbl"
        wLbl.Size = New System.Drawing.Size(128, 40)
        wLbl.TabIndex = 0
        wLbl.Text = "TOTAL"
        wLbl.TextAlign = ContentAlignment.MiddleCenter
        wLbl.BackColor = Color.WhiteSmoke
        mPanelStage.Controls.Add(wLbl)
        wpos.X += wLbl.Width
        mTotalLabel = wLbl

        ' For 2 stages the width is 3 × 128 = 384.
        mPanelStage.Width = wpos.X
        Me.Width = (mPanelStage.Width + mPanelTitle.Width)
    End Sub
End Class
