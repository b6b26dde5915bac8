' Shows a project's workstreams as a header of stage sliders above one row per workstream, and
' passes cost changes on to its owner. RefreshBox throws away every existing row and rebuilds them
' from the project's workstream list, stacking them below the header, so the header must exist
' before the first rebuild. Title and row widths are kept here, handed to each row when it is laid
' out, and replaced by the header's width event. Each row's cost, open and reorder events are
' wired to this box as the row is created.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Public Class ccWorkstream2Box
    Implements ITPFrameBox

    ' BOX RUNTIME VARIABLES
    Friend mLocation As Point
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' Starting widths and row height in pixels, passed to the header and every row;
    ''' HandleSizeChange replaces the two widths.
    ''' </summary>
    Friend mTitleWidth As Long = 170
    Friend mRowWidth As Long = 1000
    Friend mRowHeight As Long = 50
    Friend mHeader As ccWorkstream2Hdr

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

    Public Sub New(ByRef pTPProject As sTPProject)
        Me.New()

        Me.mTPProject = pTPProject

        Me.SuspendLayout()
        ' The header sits under the title label and the rows stack below it.
        Me.mHeader = New ccWorkstream2Hdr(Me.mTPProject, Me.mTitleWidth, Me.mRowWidth, Me.mRowHeight)
        Me.mHeader.Location = New Point(0, Me.mLblName.Bottom + 8)
        AddHandler Me.mHeader.WidthChange, AddressOf HandleSizeChange
        AddHandler Me.mHeader.DurationChange, AddressOf HandleDurationChange
        Me.Controls.Add(Me.mHeader)

        RefreshBox()
        Me.ResumeLayout(False)
    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        ' Work on a copy, because removing rows from Me.Controls while enumerating it would break
        ' the loop. The extra slot stays Nothing and is skipped.
        Dim lControls(Me.Controls.Count) As System.Windows.Forms.Control
        Me.Controls.CopyTo(lControls, 0)
        For Each lControl As System.Windows.Forms.Control In lControls
            If TypeOf lControl Is ccWorkstream2Row Then
                Me.Controls.Remove(lControl)
                lControl.Dispose()
            End If
        Next

        ' Rows start at the header's bottom edge; after the loop mLocation.Y is the bottom of the
        ' last row, which PositionControls uses for the box height.
        Me.mLocation = New Point(0, Me.mHeader.Bottom)
        If Not Me.mTPProject.Workstreams.Workstreams Is Nothing Then
            ' The array is kept sorted by GanttOrder, so rows come out in the workstreams' order.
            For Each lWorkstream As sWorkstream In Me.mTPProject.Workstreams.Workstreams
                Dim lRow As New ccWorkstream2Row(lWorkstream, Me.mTitleWidth, Me.mRowWidth, Me.mRowHeight)
                lRow.Location = Me.mLocation
                AddHandler lRow.CostChange, AddressOf HandleCostChange
                AddHandler lRow.OpenWorkstream, AddressOf GoToWorkstream
                ' Reordering rebuilds the whole box, so the rows come out in the new order.
                AddHandler lRow.ChangeOrder, AddressOf RefreshBox
                Me.Controls.Add(lRow)
                Me.mLocation.Y += lRow.Height
            Next
        End If

        PositionControls()
        ' Raised after every rebuild, including the one in the constructor.
        RaiseEvent CostChange()
    End Sub

    Private Sub PositionControls()
        Dim cHolder As System.Windows.Forms.Control
        ' Adds a 50-pixel margin on both axes; a header 880 wide with rows ending at Y 400 gives
        ' 930 by 450.
        Me.Size = New Size(Me.mHeader.Width + 50, Me.mLocation.Y + 50)
        For Each cHolder In Me.Controls
            If TypeOf (cHolder) Is ccWorkstream2Row Then
                Dim c As ccWorkstream2Row = CType(cHolder, ccWorkstream2Row)
                c.PositionControls(Me.mTitleWidth, Me.mRowWidth)
            End If
        Next
    End Sub

    Private Sub HandlePanelChange(ByVal sender As Object, ByVal e As EventArgs)
        Me.Size = New Size(Me.mHeader.Width + 50, Me.mHeader.Height + 50)
    End Sub

    Private Sub HandleSizeChange(ByVal lTitleWidth As Long, ByVal lRowWidth As Long)
        ' Both widths are stored before the rows are laid out.
        Me.mTitleWidth = lTitleWidth
        Me.mRowWidth = lRowWidth
        PositionControls()
    End Sub

    Private Sub HandleDurationChange()
        PositionControls()
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add
        ' The editor is opened modally with no workstream, and the rows are laid out again once it
        ' closes.
        Dim x As New fWorkstreamEdit(Me.mTPProject.Workstreams, Nothing)
        x.ShowDialog()
        x.Dispose()
        PositionControls()
    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim c As System.Windows.Forms.Control
        Dim r As ccWorkstream2Row
        Dim bError As Boolean = False
        ' Deletes the workstream of each checked row that CanDelete allows; rows stay on screen
        ' until RefreshBox rebuilds them, and one message covers all refused deletions.
        For Each c In Me.Controls
            If TypeOf (c) Is ccWorkstream2Row Then
                r = CType(c, ccWorkstream2Row)
                If r.Checked Then
                    If r.mWorkstream.CanDelete Then
                        r.mWorkstream.mWorkstreams.Delete(r.mWorkstream)
                    Else 'COULD NOT DELETE FILE - ERROR MESSAGE
                        bError = True
                    End If
                End If
            End If
        Next
        If bError Then
            MsgBox("One or more work streams can not be deleted, because they contain one or more FTEs or Work Products.  Please move or delete the items before deleting the work stream.")
        End If
        RefreshBox()
    End Sub

    Public Sub HandleCostChange()
        RaiseEvent CostChange()
    End Sub

    Public Sub GoToWorkstream(ByRef pWorkstream As sWorkstream)
        Dim oProject As pProject
        Dim ex As Exception

        Try
            ' The box must sit two levels inside a pProject; if the cast fails the exception text
            ' is shown and nothing opens.
            oProject = CType(Me.Parent.Parent, pProject)
        Catch ex

            MsgBox(ex.ToString)
            Exit Sub
        End Try

        ' A workstream with any other calculation basis opens nothing.
        Select Case pWorkstream.CalcBasis
            Case sTPConst.CalcBasis.FTE
                oProject.LoadBox(sTPConst.BoxType.FTE, pWorkstream)
            Case sTPConst.CalcBasis.WorkProduct
                oProject.LoadBox(sTPConst.BoxType.WORKPRODUCT, pWorkstream)
        End Select
    End Sub

End Class
