Option Explicit On

''' <summary>
''' Adds a work stream, or edits the one given, with its name, calculation basis, colour and the
''' stages it runs in.
''' </summary>
Public Class fWorkstreamEdit
    Inherits ciFormPopUp

    Friend mWorkstreams As sWorkstreams
    Friend mWorkstream As sWorkstream

    Public Sub New(ByRef pWorkstreams As sWorkstreams, Optional ByRef pWorkstream As sWorkstream = Nothing)
        MyBase.New()
        InitializeComponent()
        mWorkstreams = pWorkstreams
        mWorkstream = pWorkstream
        MyInit()
    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()
        Me.BackColor = sTPConst.ColorFormBack

        ' The list follows the enum's numeric order, so the selected index is the basis.
        Dim lCalcBasiss As New sCalcBasiss
        cmbCalcBasis.BeginUpdate()
        cmbCalcBasis.Items.AddRange(lCalcBasiss.Types)
        cmbCalcBasis.EndUpdate()

        If mWorkstream Is Nothing Then
            Me.Title = "Add Work Stream"
            cmbCalcBasis.SelectedIndex = 0
        Else
            Me.Title = "Edit Work Stream"
            mTextName.Text = mWorkstream.Name
            cmbCalcBasis.SelectedIndex = CInt(mWorkstream.CalcBasis)
            ' Changing the basis deletes the FTEs or work products, which cpWorkstreamDetail asks
            ' about, so it is not changed here.
            cmbCalcBasis.Enabled = False
            mPanelColor.BackColor = mWorkstream.Color
        End If

        ' One checkbox per stage; a new work stream starts in every stage.
        Dim lLocation As New Point(2, 0)
        If mWorkstreams.mTPProject.Stages.Count > 0 Then
            For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
                Dim lCBCheckbox As New ciCheckbox
                lCBCheckbox.StageID = lStage.ID
                lCBCheckbox.Text = lStage.Name
                lCBCheckbox.Width = 180
                lCBCheckbox.Font = sTPConst.FontLinkLabel
                If mWorkstream Is Nothing Then
                    lCBCheckbox.Checked = True
                Else
                    lCBCheckbox.WorkstreamID = mWorkstream.ID
                    lCBCheckbox.Checked = mWorkstreams.mTPProject.WSStages.GetWSStage(mWorkstream.ID, lStage.ID).Enabled
                End If
                lCBCheckbox.Location = lLocation
                mPanelStages.Controls.Add(lCBCheckbox)
                lLocation.Y += lCBCheckbox.Height
            Next
        End If

        Me.ResumeLayout(False)
    End Sub

    Private Sub mButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mButtonColor.Click
        mColorDialog.Color = mPanelColor.BackColor
        If mColorDialog.ShowDialog() = DialogResult.OK Then
            mPanelColor.BackColor = mColorDialog.Color
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Trim(mTextName.Text) = "" Then
            MsgBox("Please enter a Name")
            Exit Sub
        End If

        If mWorkstream Is Nothing Then
            mWorkstream = New sWorkstream(Trim(mTextName.Text), mWorkstreams)
            mWorkstream.CalcBasis = CType(cmbCalcBasis.SelectedIndex, sTPConst.CalcBasis)
            mWorkstream.Color = mPanelColor.BackColor
            ' Add gives the ID, which is 0 until then, so the stages are enabled only after it.
            mWorkstreams.Add(mWorkstream)
        Else
            mWorkstream.Name = Trim(mTextName.Text)
            mWorkstream.Color = mPanelColor.BackColor
        End If

        For Each lControl As Control In mPanelStages.Controls
            If TypeOf lControl Is ciCheckbox Then
                Dim lCheckbox As ciCheckbox = CType(lControl, ciCheckbox)
                mWorkstreams.mTPProject.WSStages.GetWSStage(mWorkstream.ID, lCheckbox.StageID).Enabled = lCheckbox.Checked
            End If
        Next

        Me.Close()
    End Sub
End Class
