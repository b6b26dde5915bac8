''' <summary>
''' Shows a collapsible group for one workstream: a title with a workstream link, a total cost
''' label, and a panel of stacked ccFTERow rows. The workstream's calculation basis decides whether
''' there is one row per FTE or one per skillset. Rows are placed top to bottom, and the panel
''' height is set to their combined height. Expand and Collapse toggle the panel and resize the
''' control between the title height alone and the title plus the panel. A toggle raises RowChange
''' so a container can lay out again. The link opens the matching box in the project panel.
''' </summary>
Public Class ccFTEWorkstreamRow

    'Variables
    Friend mWorkstream As sWorkstream
    Friend mExpanded As Boolean

    'Events
    Public Event RowChange()

    'Constructors
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub PositionControls()

    End Sub

    Public Sub New(ByRef pWorkstream As sWorkstream, Optional ByVal pExpanded As Boolean = True)
        Me.New()

        mWorkstream = pWorkstream
        Me.mLblWorkstream.Text = pWorkstream.Name
        mExpanded = pExpanded

        'Loop through all the FTE's of our workstream and create a row for each
        Dim lLoc As New Point(0, 0)
        ' This accumulates costs, not hours, and is shown as currency in the title.
        Dim lHour As Double

        If mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
            Dim lFTEs As sFTE() = mWorkstream.GetFTEs()
            For Each lFTE As sFTE In lFTEs
                Dim lRow As ccFTERow = New ccFTERow(lFTE)

                lHour += lFTE.Cost
                lRow.Location = lLoc
                mPanel.Controls.Add(lRow)

                ' Each row sits directly below the previous one; three rows 30 high land at Y 0,
                ' 30 and 60, leaving 90 as the panel height.
                lLoc.Y += lRow.Height
            Next
        Else
            Dim lSkillsets() As sSkillset = mWorkstream.mWorkstreams.mTPProject.WorkProducts.Skillsets(mWorkstream)
            ' When Skillsets returns Nothing, no rows are added, so the total cost and the panel
            ' height both stay zero.
            If Not lSkillsets Is Nothing Then
                For Each lSkillset As sSkillset In lSkillsets
                    Dim lRow As ccFTERow = New ccFTERow(lSkillset, mWorkstream)

                    lHour += mWorkstream.mWorkstreams.mTPProject.WorkProducts.GetSkillsetCost(lSkillset, mWorkstream)
                    lRow.Location = lLoc
                    mPanel.Controls.Add(lRow)

                    lLoc.Y += lRow.Height
                Next
            End If
        End If


        mLblCost.Text = Format(lHour, "C")

        mPanel.Height = lLoc.Y

        ' This runs only after the panel height is known, because Expand uses that height to size
        ' the control.
        If Not mExpanded Then Me.Collapse() Else Me.Expand()
    End Sub

    Public Sub Collapse()
        mPanel.Visible = False
        Me.Height = mPanelTitle.Height
        mLblExpand.Text = "+"
        mExpanded = False
    End Sub

    Public Sub Expand()
        mPanel.Visible = True
        ' A panel 90 high under a title 25 high gives a control height of 115.
        Me.Height = mPanel.Height + mPanelTitle.Height
        mLblExpand.Text = "-"

        mExpanded = True
    End Sub

#Region " Handlers "


    Private Sub mLblExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mLblExpand.Click
        If mExpanded Then
            Collapse()
        Else
            Expand()
        End If


        ' The event is raised after the height changes, so listeners see the new size.
        RaiseEvent RowChange()
    End Sub

    Private Sub mLblWorkstream_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLblWorkstream.LinkClicked
        Dim lProject As pProject
        Try
            lProject = CType(Me.FindForm, fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        ' The box chosen here follows the same basis that decided how the rows were built.
        If mWorkstream.CalcBasis = sTPConst.CalcBasis.FTE Then
            lProject.LoadBox(sTPConst.BoxType.FTE, mWorkstream)
        Else
            lProject.LoadBox(sTPConst.BoxType.WORKPRODUCT, mWorkstream)
        End If

    End Sub

#End Region
End Class
