''' <summary>
''' A dialog that edits one workstream's name, colour, calculation basis and per-stage enabled
''' flags. The constructor that takes a workstream fills the controls and builds one checkbox per
''' stage; nothing is written back until the form closes. When it closes, a changed basis must first
''' be confirmed, which deletes the workstream's work products and FTEs. Then name, colour, basis
''' and stage flags are copied back, and DetailsChange is raised when any stage flag changed. The
''' parameterless constructor binds no workstream and only sets the OK button font.
''' </summary>
Public Class cpWorkstreamDetail
    Inherits System.Windows.Forms.Form

    Friend mWorkstream As sWorkstream
    Private m_Dirty As Boolean
    Public Event DetailsChange()
    ''' <summary>
    ''' Basis at open time, compared with the combo's index on closing to detect a change.
    ''' </summary>
    Private mCalcBasis As sTPConst.CalcBasis

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MyInit()
    End Sub

    Private Sub Close()
        MyBase.Close()
    End Sub

    Protected Sub mButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mButtonOK.Click
        Me.Close()
    End Sub

    Protected Sub MyInit()
        mButtonOK.Font = sTPConst.FontLinkLabel
    End Sub

    Public Sub New(ByRef pWorkstream As sWorkstream)
        MyBase.New()
        Me.InitializeComponent()
        Me.SuspendLayout()
        mWorkstream = pWorkstream
        mTextName.Text = mWorkstream.Name
        mLabelCalcBasis.Font = sTPConst.FontLinkLabel
        mLabelColor.Font = sTPConst.FontLinkLabel
        mCalcBasis = pWorkstream.CalcBasis

        Dim iItem As Int32
        Dim lCalcBasiss As New sCalcBasiss
        cmbCalcBasis.BeginUpdate()
        For iItem = 0 To UBound(lCalcBasiss.Types)
            cmbCalcBasis.Items.Add(lCalcBasiss.Types(iItem))
        Next
        cmbCalcBasis.EndUpdate()
        ' The combo index stands for the CalcBasis value both here and on closing, so a basis of 1
        ' selects the second entry of sCalcBasiss.Types.
        cmbCalcBasis.SelectedIndex = CInt(mWorkstream.CalcBasis)
        mPanelColor.BackColor = mWorkstream.Color

        Dim lLocation As New Point(2, 0)
        For Each lStage As sWSStage In mWorkstream.WSStages
            Dim lCBCheckbox As New ciCheckbox
            ' The ids let MyClose find the matching stage again when the form closes.
            lCBCheckbox.StageID = lStage.StageID
            lCBCheckbox.WorkstreamID = lStage.WorkstreamID
            lCBCheckbox.Text = lStage.mStage.Name
            lCBCheckbox.Width = 200
            lCBCheckbox.Font = sTPConst.FontLinkLabel
            If lStage.Enabled Then
                lCBCheckbox.Checked = True
            End If
            lCBCheckbox.Location = lLocation
            mPanelStages.Controls.Add(lCBCheckbox)
            ' Stacks the checkboxes down the panel: with a height of 24 they sit at Y 0, 24, 48.
            lLocation.Y += lCBCheckbox.Height
        Next
        mPanelStages.AutoScroll = True
        Me.ResumeLayout(False)
    End Sub

    Private Sub OnClose(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mCalcBasis <> cmbCalcBasis.SelectedIndex Then
            ' Declining leaves the sub before anything is written back and keeps the form open, so
            ' name, colour, basis and stage edits can still be changed.
            If MsgBox("Changing the cost basis for a work stream will delete all existing work products or FTEs.  Are you sure you would like to continue with this change?", MsgBoxStyle.OkCancel, "Confirm Calculation Basis Change") = MsgBoxResult.Ok Then
                mWorkstream.DeleteWorkProducts()
                mWorkstream.DeleteFTEs()
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If
        Try
            mWorkstream.Color = mPanelColor.BackColor
            mWorkstream.Name = mTextName.Text
            mWorkstream.CalcBasis = cmbCalcBasis.SelectedIndex
            MyClose()
        Catch ex As Exception
            ' The form still closes after a failed write-back, and any assignments made before the
            ' exception stay applied.
            e.Cancel = False
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MyClose()
        Dim lStageAdded As Boolean = False
        For Each lControl As Control In mPanelStages.Controls
            If TypeOf lControl Is ciCheckbox Then
                Dim lCheckbox As ciCheckbox = lControl
                ' The stage is looked up by id through the project's stage collection, not through
                ' mWorkstream.WSStages.
                Dim lStage As sWSStage = mWorkstream.mWorkstreams.mTPProject.WSStages.GetWSStage(lCheckbox.WorkstreamID, lCheckbox.StageID)
                If lStage.Enabled <> lCheckbox.Checked Then
                    lStage.Enabled = lCheckbox.Checked
                    lStageAdded = True
                End If
            End If
        Next
        ' Raised once at most, however many flags changed.
        If lStageAdded Then RaiseEvent DetailsChange()
    End Sub

    Private Sub mButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mButtonColor.Click
        ' Cancelling the dialog keeps the panel's current colour, which is the colour saved on
        ' closing.
        If mColorDialog.ShowDialog() = DialogResult.OK Then
            mPanelColor.BackColor = mColorDialog.Color
        End If
    End Sub
End Class
