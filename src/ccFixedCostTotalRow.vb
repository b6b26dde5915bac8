''' <summary>
''' Totals row of the fixed costs box: one read-only box per stage with the sum of every fixed cost
''' for that stage, then the total of all fixed costs, placed right of the 312-pixel title panel.
''' </summary>
Public Class ccFixedCostTotalRow
    Friend mTPProject As sTPProject
    Friend mTxtArray() As TextBox
    Friend mTxtTotal As TextBox

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByRef pTPProject As sTPProject)
        Me.New()

        mTPProject = pTPProject

        Me.SuspendLayout()

        If mTPProject.Stages.Count = 0 Then
            mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If

        ' One 128-pixel column per stage, matching the headings and the cost rows above.
        Dim lStage As sStage
        Dim lTxt As TextBox
        Dim lPt As New Point(0, 0)
        Dim lIndex As Integer = 0
        ReDim mTxtArray(mTPProject.Stages.Count - 1)
        For Each lStage In mTPProject.Stages.Stages
            lTxt = New TextBox
            lTxt.Size = New Size(128, 20)
            lTxt.Enabled = False
            lTxt.Location = lPt
            mTxtArray(lIndex) = lTxt
            lIndex += 1
            Me.mPanelStage.Controls.Add(lTxt)
            lPt.X += lTxt.Width
        Next
        lTxt = New TextBox
        lTxt.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        lTxt.Size = New Size(128, 20)
        lTxt.Location = lPt
        lTxt.Enabled = False
        Me.mPanelStage.Controls.Add(lTxt)
        lPt.X += lTxt.Width
        mTxtTotal = lTxt
        mPanelStage.Width = lPt.X
        Me.Width = mPanelStage.Width + mPanelTitle.Width
        UpdateTotal()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The stage list must match the one seen at construction; an extra stage indexes past
    ''' mTxtArray.
    ''' </summary>
    Public Sub UpdateTotal()
        Dim i As Integer = 0
        Dim lStage As sStage
        For Each lStage In mTPProject.Stages.Stages
            mTxtArray(i).Text = Format(mTPProject.FixedCosts.Cost(lStage), "C")
            i += 1
        Next
        mTxtTotal.Text = Format(mTPProject.FixedCosts.Cost, "C")
    End Sub
End Class
