' A collapsible row control that shows a workstream's name above a panel holding one stage row for
' each stage the workstream has enabled. The constructor stacks the stage rows, sizes the panel
' and then expands or collapses the row. Toggling the row, or a change in any stage row, raises
' RowChange so a parent can lay out its rows again.
Option Strict Off
Option Explicit On 
Public Class ccModelVarRow

    Inherits System.Windows.Forms.UserControl

    Event RowChange()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Sub PositionControls()
    End Sub
    Friend mWorkstream As sWorkstream
    Friend mExpanded As Boolean

    Sub New(ByRef pWorkstream As sWorkstream, Optional ByVal pExpanded As Boolean = True)
        MyClass.New()
        mWorkstream = pWorkstream
        mLblWorkstream.Text = pWorkstream.Name
        mExpanded = pExpanded
        Dim pPointer As New Point(0, 0)
        Dim pccModelVarStageRow As ccModelVarStageRow
        ' Stage rows are stacked in project stage order at a running Y offset, so two rows of
        ' height 20 land at 0 and 20 and give a panel height of 40.
        For Each lStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(lStage) Then
                pccModelVarStageRow = New ccModelVarStageRow(mWorkstream, lStage)
                AddHandler pccModelVarStageRow.RowChange, AddressOf HandleRowChange
                pccModelVarStageRow.Location = pPointer
                mPanel.Controls.Add(pccModelVarStageRow)
                pPointer.Y += pccModelVarStageRow.Height
            End If
        Next
        ' Expand reads this height, so it must be set before the Expand or Collapse call below.
        mPanel.Height = pPointer.Y
        If Not mExpanded Then
            Collapse()
        Else
            Expand()
        End If
    End Sub

    Sub Collapse()
        mPanel.Visible = False
        MyBase.Height = mPanelTitle.Height
        mLblExpand.Text = "+"
        mExpanded = False
    End Sub
    Sub Expand()
        mPanel.Visible = True
        MyBase.Height = mPanel.Height + mPanelTitle.Height
        mLblExpand.Text = "-"
        mExpanded = True
    End Sub
    Private Sub mLblExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLblExpand.Click
        If mExpanded Then
            Collapse()
        Else
            Expand()
        End If
        ' Raised after the resize so listeners see the new height.
        RaiseEvent RowChange()
    End Sub

    Private Sub mLblWorkstream_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim lPanelProject As pProject
        ' If the control is not on an fCydetecPlanner form, this throws, the error is shown, and
        ' no box is loaded.
        Try
            lPanelProject = CType(Me.FindForm, fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        lPanelProject.LoadBox(sTPConst.BoxType.FTE, mWorkstream)

    End Sub

    Sub HandleRowChange()
        ' Every stage row is redrawn, not only the one that changed, before the event is passed
        ' on.
        For Each lControl As Control In Me.mPanel.Controls
            If TypeOf lControl Is ccModelVarStageRow Then
                With CType(lControl, ccModelVarStageRow)
                    .Refresh()
                End With
            End If
        Next
        RaiseEvent RowChange()
    End Sub
End Class
