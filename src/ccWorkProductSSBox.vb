' Builds a grid for one workstream: a line of stage headings, then one ccWorkProductSSRow per
' skill set the project's work products report for it. Each row holds one label per stage showing
' the FTE count to two decimals. The two-argument constructor stores the project and workstream
' before calling MyInit, which reads designer controls such as mPanelTitle and mLblSummary.
' RefreshBox stacks the rows and sets the panel height, and PositionControls then sizes the box
' around the panel. ReloadBox removes and disposes every row.
Option Strict On
Option Explicit On 
Option Compare Binary

Public Class ccWorkProductSSBox
    Inherits System.Windows.Forms.UserControl
    Implements ITPFrameBox
    Friend mTPProject As sTPProject
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend mLocation As Point
    Friend mWorkProductSSRow As ccWorkProductSSRow
    Friend mWorkStream As sWorkstream

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Visible = False
    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkstream As sWorkstream)
        Me.New()

        mTPProject = pTPProject
        mWorkStream = pWorkstream
        Me.MyInit()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer. 
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call 

    End Sub

    ''' <summary>
    ''' Stage headings under the title, then one row per skill set of the workstream's work
    ''' products, holding its FTE equivalent in each stage.
    ''' </summary>
    Private Sub MyInit()
        Me.SuspendLayout()

        mPanel = New Panel
        mPanel.Width = mPanelTitle.Width

        ' Stage columns start right of the skill set name, 128 wide each.
        Dim lHeadLoc As New Point(312, 40)
        For Each lStage As sStage In mTPProject.Stages.Stages
            Dim lLbl As New Label
            lLbl.BorderStyle = BorderStyle.FixedSingle
            lLbl.Font = mLblSummary.Font
            lLbl.Location = lHeadLoc
            lLbl.Size = New Size(128, 30)
            lLbl.Text = lStage.Name
            lLbl.TextAlign = ContentAlignment.MiddleCenter
            lLbl.UseMnemonic = False
            lLbl.BackColor = Color.WhiteSmoke
            mPanel.Controls.Add(lLbl)
            lHeadLoc.X += lLbl.Width
        Next
        ' The panel widens to cover the last heading. Three stages end at 312 + 3 * 128 = 696, so
        ' a 600-wide title panel grows to 696.
        If lHeadLoc.X > mPanel.Width Then mPanel.Width = lHeadLoc.X

        Dim lSkillsets() As sSkillset = mTPProject.WorkProducts.Skillsets(mWorkStream)
        ' When the workstream has no skill sets, only the headings are built.
        If Not lSkillsets Is Nothing Then
            For Each lSkillset As sSkillset In lSkillsets
                mWorkProductSSRow = New ccWorkProductSSRow
                mWorkProductSSRow.mSkillset = lSkillset
                ' The width is set after the headings have widened the panel, so each row spans
                ' all stage columns.
                mWorkProductSSRow.Width = mPanel.Width
                mWorkProductSSRow.Refresh()

                ' Values start at x 312 like the headings and step 128 per stage, so each number
                ' sits under its stage's heading.
                Dim lLoc As New Point(312, 0)
                For Each lStage As sStage In mTPProject.Stages.Stages
                    Dim lLbl As New Label
                    lLbl.Font = mWorkProductSSRow.mLnkName.Font
                    lLbl.Location = lLoc
                    lLbl.Size = New Size(128, 20)
                    lLbl.Text = FormatNumber(mTPProject.WorkProducts.GetFTECount(lSkillset, lStage, mWorkStream), 2)
                    lLbl.TextAlign = ContentAlignment.MiddleCenter
                    mWorkProductSSRow.mPanel.Controls.Add(lLbl)
                    lLoc.X += lLbl.Width
                Next

                mPanel.Controls.Add(mWorkProductSSRow)
            Next
        End If

        Me.Controls.Add(mPanel)

        ' RefreshBox runs first because it sets the panel height that PositionControls uses to
        ' size the box.
        RefreshBox()
        PositionControls()

        Me.ResumeLayout(False)
    End Sub

    Private Sub PositionControls()

        mPanel.Location = New Point(0, 0)
        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)

        For Each lControl As Control In mPanel.Controls
            If TypeOf lControl Is ccWorkProductSSRow Then
                Dim lWorkProductSSRow As ccWorkProductSSRow = CType(lControl, ccWorkProductSSRow)

                lWorkProductSSRow.PositionControls()
            End If
        Next
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add

    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        ' Rows start at y 70, below headings placed at y 40 and 30 high. Each next row starts
        ' where the last one ends, so two rows each 20 high leave the panel 110 high.
        Dim lLocation As New Point(0, 70)
        For Each lControl As Control In mPanel.Controls
            If TypeOf lControl Is ccWorkProductSSRow Then
                Dim lWorkProductSSRow As ccWorkProductSSRow = CType(lControl, ccWorkProductSSRow)
                lWorkProductSSRow.Location = lLocation

                lWorkProductSSRow.PositionControls()

                lLocation.Y += lWorkProductSSRow.Height
            End If

        Next

        mPanel.Height = lLocation.Y

        RaiseEvent CostChange()

    End Sub

    Public Sub ReloadBox()
        ' loop the controls
        ' remove all ccWorkProductSSRow control items
        Dim arrControls(Me.mPanel.Controls.Count) As Object
        ' The controls are copied out first so removing them does not disturb the loop. The
        ' array's extra slot stays Nothing and fails the TypeOf test.
        Me.mPanel.Controls.CopyTo(arrControls, 0)

        Dim lControl As Control
        For Each lControl In arrControls
            If TypeOf lControl Is ccWorkProductSSRow Then
                Me.mPanel.Controls.Remove(lControl)
                lControl.Dispose()
            End If
        Next
    End Sub
End Class
