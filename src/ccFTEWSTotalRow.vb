''' <summary>
''' Builds a read-only totals row for one workstream: one disabled text box per project stage, laid
''' side by side in mPanelStage, and then a bordered box for the workstream's overall total. The
''' constructor creates and sizes the boxes and fills them once through CalcRow. Refresh repaints
''' and calls CalcRow again, which walks the stages in the same order used at construction.
''' </summary>
Public Class ccFTEWSTotalRow
    Public Event RowChange()
    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    Friend mTxtArray(0) As TextBox
    Friend mTxtTotal As TextBox
    Public ReadOnly Property Checked() As Boolean
        Get
            Return mChk.Checked
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByRef pTPProject As sTPProject, ByVal pWorkstream As sWorkstream)
        Me.New()

        mTPProject = pTPProject
        mWorkstream = pWorkstream

        Me.SuspendLayout()

        mLblDesc.Text = "TOTALS"

        If mTPProject.Stages.Count = 0 Then
            mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If

        'try to match columns to stage controls
        Dim lStage As sStage
        Dim lTxt As TextBox
        Dim lPt As New Point(0, 0)
        'loop through stages

        For Each lStage In mTPProject.Stages.Stages
            lTxt = New TextBox
            lTxt.Size = New Size(128, 20)
            lTxt.Enabled = False
            lTxt.Location = lPt
            ' mTxtArray starts with one slot, so each stage grows it by one and the first stage
            ' lands at index 1. Index 0 stays empty, which is why CalcRow counts from 1; with
            ' three stages the array ends at length 4.
            If mTxtArray.Length = 0 Then
                mTxtArray(0) = lTxt
            Else
                ReDim Preserve mTxtArray(mTxtArray.Length)
                mTxtArray(mTxtArray.Length - 1) = lTxt
            End If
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
        ' Two stages give 3 × 128 = 384 pixels for the panel, and the control adds the title
        ' panel's width.
        mPanelStage.Width = lPt.X
        Me.Width = mPanelStage.Width + mPanelTitle.Width
        CalcRow()
        Me.ResumeLayout(False)
    End Sub

    Public Sub CalcRow()
        Dim i As Integer = 1
        Dim lStage As sStage
        For Each lStage In mTPProject.Stages.Stages
            mTxtArray(i).Text = FormatNumber(mWorkstream.FTECountSum(lStage), 2)
            i += 1
        Next
        mTxtTotal.Text = FormatNumber(mWorkstream.FTECountSum, 2)
    End Sub

    Public Overloads Sub Refresh()
        MyBase.Refresh()
        CalcRow()
    End Sub
End Class
