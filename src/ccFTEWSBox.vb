''' <summary>
''' Shows one workstream's FTE grid as a stack of controls from top to bottom: a header panel, a
''' column heading row, one row control per FTE and a total row. Row controls are kept in mRows,
''' keyed by their FTE's hash, and RefreshRows and Delete use that key to find them. When a row
''' raises RowChange, the total row recalculates and the box raises CostChange. Add and Delete
''' change the project's FTEs, then re-stack the rows and resize the box.
''' </summary>
Public Class ccFTEWSBox
    Implements ITPFrameBox

    Public Event CostChange As ITPFrameBox.CostChangeEventHandler Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        MyBase.Dispose()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    Friend mRowHead As ccFTEWSRowHead
    Friend mTotalRow As ccFTEWSTotalRow
    ''' <summary>
    ''' Y position where the first FTE row goes, just below the column heading; RefreshRows stacks
    ''' the rows starting from here.
    ''' </summary>
    Friend mLocationRow As Point
    ''' <summary>
    ''' Row controls keyed by FTE hash; adding a second row with the same hash makes Collection.Add
    ''' throw.
    ''' </summary>
    Friend mRows As New Collection

    ''' <summary>
    ''' Sets the box width to the wider of the header and the heading plus a 50 pixel margin; DoRows
    ''' then sets the final height.
    ''' </summary>
    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkstream As sWorkstream)
        Me.New()

        mTPProject = pTPProject
        mWorkstream = pWorkstream

        Me.SuspendLayout()

        mPanelHead.BackColor = sTPConst.ColorFormBack

        mLblWorkstream.Text = mWorkstream.Name

        mRowHead = New ccFTEWSRowHead(mTPProject)
        mRowHead.Location = New Point(0, mPanelHead.Height + 10)
        Me.Controls.Add(mRowHead)
        Me.Height = mPanelHead.Height + 10 + mRowHead.Height
        If mPanelHead.Width > mRowHead.Width Then
            Me.Width = mPanelHead.Width + 50
        Else
            Me.Width = mRowHead.Width + 50
        End If

        DoRows()

        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' For example, a 30 pixel header and a 20 pixel heading put the first row at Y=60. Two 20
    ''' pixel rows then put the total row at 100, and the box height becomes 100 plus the total
    ''' row's height.
    ''' </summary>
    Public Sub DoRows()

        ' The array has one spare slot that stays Nothing and fails both type checks; copying the
        ' controls first lets them be removed during the loop.
        Dim lControls(Me.Controls.Count) As Object
        Dim lControl As Windows.Forms.Control
        Me.Controls.CopyTo(lControls, 0)
        For Each lControl In lControls
            If TypeOf lControl Is ccFTEWSRow Or TypeOf lControl Is ccFTEWSTotalRow Then
                Me.Controls.Remove(lControl)
            End If
        Next

        Dim lFTEs() As sFTE
        Dim lFTE As sFTE
        Dim lFTERow As ccFTEWSRow
        Dim lLocation As New Point(0, mPanelHead.Height + 10 + mRowHead.Height)
        mLocationRow = lLocation
        lFTEs = mWorkstream.GetFTEs
        For Each lFTE In lFTEs
            lFTERow = New ccFTEWSRow(mTPProject, lFTE)
            AddHandler lFTERow.RowChange, AddressOf HandleRowChange
            lFTERow.Location = lLocation
            lLocation.Y += lFTERow.Height
            Me.Controls.Add(lFTERow)
            mRows.Add(lFTERow, lFTERow.mFTE.GetHash)
        Next

        mTotalRow = New ccFTEWSTotalRow(mTPProject, mWorkstream)
        mTotalRow.Location = lLocation
        lLocation.Y += mTotalRow.Height
        Me.Controls.Add(mTotalRow)

        Me.Height = lLocation.Y

    End Sub

    Public Sub HandleRowChange()

        mTotalRow.CalcRow()
        RaiseEvent CostChange()

    End Sub

    ''' <summary>
    ''' Stacks the rows in the order the workstream returns its FTEs; each FTE must already have a
    ''' row in mRows, because a missing key makes the lookup throw.
    ''' </summary>
    Public Sub RefreshRows()
        Dim lLocation As Point = mLocationRow
        Dim lFTEs() As sFTE = mWorkstream.GetFTEs

        If Not lFTEs Is Nothing AndAlso lFTEs.Length <> 0 Then
            For Each lFTE As sFTE In lFTEs
                Dim lRow As ccFTEWSRow = mRows(lFTE.GetHash)
                lRow.Location = lLocation
                lRow.Refresh()
                lLocation.Y += lRow.Height
            Next
        End If
        mTotalRow.Location = lLocation
        Me.Height = lLocation.Y + mTotalRow.Height
        RaiseEvent CostChange()
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add

        If Not mTPProject.Skillsets.Skillsets Is Nothing AndAlso Not mTPProject.Skillsets.Skillsets.Length = 0 Then 'lets have at least one skillset defined
            'add a skillset here
            Dim lForm As New fFTE(mTPProject, mWorkstream)
            lForm.ShowDialog() 'show the form
            lForm.Dispose()
            If lForm.mItemAdded Then 'if we added one
                Dim lFTERow As New ccFTEWSRow(mTPProject, lForm.mFTE) 'create a new row
                AddHandler lFTERow.RowChange, AddressOf HandleRowChange
                Me.Controls.Add(lFTERow) 'add it to the controls
                mRows.Add(lFTERow, lFTERow.mFTE.GetHash)
                Me.RefreshRows()
            End If
        Else
            MsgBox("At least one skillset must be defined before you can create any FTEs.")
        End If
    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim lRemove As New Collection
        Dim lFTERow As ccFTEWSRow
        ' Each checked row's FTE and visible control are removed right away, while its mRows entry
        ' is removed in the second loop.
        For Each lFTERow In mRows
            If lFTERow.Checked Then
                mTPProject.FTEs.Delete(lFTERow.mFTE)
                Me.Controls.Remove(lFTERow)
                lRemove.Add(lFTERow)
            End If
        Next

        Dim lCount As Integer
        For lCount = 1 To lRemove.Count
            ' Each pass removes the first item, so lRemove.Count passes empty the list.
            If TypeOf lRemove(1) Is ccFTEWSRow Then
                lFTERow = lRemove(1)
                mRows.Remove(lFTERow.mFTE.GetHash)
                lRemove.Remove(1)
                lFTERow.Dispose()
            End If
        Next

        mTotalRow.CalcRow()
        Me.RefreshRows()
    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        RaiseEvent CostChange()
    End Sub

    ''' <summary>
    ''' Opens the FTE box through the project panel of the hosting main form; if the form is not of
    ''' that type, the exception text is shown and nothing loads.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim lProjectPanel As pProject
        Try
            lProjectPanel = DirectCast(Me.FindForm(), fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        lProjectPanel.LoadBox(sTPConst.BoxType.FTE, Nothing)

    End Sub
End Class
