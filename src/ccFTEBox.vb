''' <summary>
''' Project-wide Skill Set Detail: one collapsible ccFTEWorkstreamRow per workstream, stacked
''' under the title.
''' </summary>
Public Class ccFTEBox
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
    Friend mRows As New Collection

    Public Sub New(ByRef pTPProject As sTPProject)
        Me.New()

        mTPProject = pTPProject

        Me.SuspendLayout()

        If Not mTPProject.Workstreams.Workstreams Is Nothing Then
            For Each lWorkstream As sWorkstream In mTPProject.Workstreams.Workstreams
                Dim lRow As New ccFTEWorkstreamRow(lWorkstream)
                AddHandler lRow.RowChange, AddressOf HandleRowChange
                Me.Controls.Add(lRow)
                mRows.Add(lRow)
            Next
        End If

        PositionRows()

        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Stacks the workstream rows at their current heights below the title, so a collapsed row
    ''' pulls the ones under it up.
    ''' </summary>
    Public Sub PositionRows()
        Dim lLocation As New Point(0, mLblName.Bottom + 8)
        For Each lRow As ccFTEWorkstreamRow In mRows
            lRow.Location = lLocation
            lLocation.Y += lRow.Height
        Next
        Me.Height = lLocation.Y + 50
    End Sub

    Public Sub HandleRowChange()
        PositionRows()
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add

    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        RaiseEvent CostChange()
    End Sub
End Class
