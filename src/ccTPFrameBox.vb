' A user control that stacks a title panel, a header, rows and a footer, and sizes itself to fit
' them. The project-taking constructor stores the project and fills the title label. It hides the
' example link when no links array is set, then calls SetSize while layout is suspended. Add and
' RefreshBox both just raise CostChange, and an UpdateFooter event from the rows control makes the
' footer update.
Option Strict On
Option Explicit On 
Option Compare Binary

Public Class ccTPFrameBox
    Inherits System.Windows.Forms.UserControl
    Implements ITPFrameBox
    Friend mTPProject As sTPProject
    Friend mTitle As String
    Friend mLinks() As System.Windows.Forms.LinkLabel

    Friend WithEvents mHeader As ccTPFrameHeader
    Friend WithEvents mFooter As ccTPFrameFooter
    Friend WithEvents mRows As ccTPFrameRows

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Visible = False
        mTPProject = Nothing
        mHeader = Nothing
        mFooter = Nothing
        mRows = Nothing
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
        mTPProject = pTPProject

        SuspendLayout()

        mTitleLabel.Text = mTitle

        If Not mLinks Is Nothing Then

        Else
            mExampleLink.Visible = False
        End If

        SetSize()

        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Height adds the four parts plus 10 pixels. Width is the wider of the title panel and header
    ''' plus 50, so a 400-wide panel with a 350-wide header gives 450.
    ''' </summary>
    Public Sub SetSize()

        Height = mPanelHead.Height + 10 + mHeader.Height + mRows.Height + mFooter.Height

        If mPanelHead.Width > mHeader.Width Then
            Width = mPanelHead.Width + 50
        Else
            Width = mHeader.Width + 50
        End If
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add
        RaiseEvent CostChange()
    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        RaiseEvent CostChange()
    End Sub

    Public Sub UpdateFooter() Handles mRows.UpdateFooter
        mFooter.Update()
    End Sub
End Class
