' Shows a project's fixed costs as a panel under the title: a heading row, one editable row per
' fixed cost, then a totals row. mRows links each row to its cost's ID, and RefreshBox uses that
' link to stack the rows in the project's order and relabel them. When any row changes,
' UpdateTotal recomputes the totals row and raises CostChange. Add and Delete change the project's
' fixed costs and their rows together, then call RefreshBox.
#Region " System Imports "
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
#End Region
Public Class ccFixedCostBox
    Implements ITPFrameBox

    ' User Added Variables
    Friend mFixedCostTotalRow As ccFixedCostTotalRow
    Private mTPProject As sTPProject
    Friend WithEvents mPanel As System.Windows.Forms.Panel

    Friend mLocation As System.Drawing.Point
    ''' <summary>
    ''' Y equals the heading's height, so RefreshBox places the first cost row just below the
    ''' heading.
    ''' </summary>
    Friend mLocationRow As System.Drawing.Point

    ''' <summary>
    ''' Keyed by CStr of each fixed cost's ID. Every cost in the project needs an entry here, or the
    ''' Item lookup in RefreshBox fails.
    ''' </summary>
    Friend mRows As New Collection

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        MyBase.Dispose()

    End Sub
    ReadOnly Property TPProject() As sTPProject
        Get
            TPProject = mTPProject
        End Get
    End Property
    Sub New(ByRef pTPProject As sTPProject)
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()
        mTPProject = pTPProject
        Call MyInit()
    End Sub

    ''' <summary>
    ''' Builds the panel under the title: the stage headings, one row per fixed cost in the
    ''' project's order, then the totals row. RefreshBox places them.
    ''' </summary>
    Private Sub MyInit()
        Dim aRowHead As ccFTEWSRowHead
        Dim aFixedCostRow As ccFixedCostRow
        Dim aFixedCost As sFixedCost

        Me.SuspendLayout()
        ' The panel starts 10 pixels below the title label.
        mLocation = New Point(0, mLblTitle.Bottom + 10)
        mPanel = New Panel
        mPanel.Location = mLocation

        aRowHead = New ccFTEWSRowHead(mTPProject)
        aRowHead.mLblDesc.Text = "Fixed Cost"
        aRowHead.Location = New Point(0, 0)
        mPanel.Controls.Add(aRowHead)
        mPanel.Width = aRowHead.Width
        mLocationRow = New Point(0, aRowHead.Height)

        If Not mTPProject.FixedCosts.mFixedCosts Is Nothing Then
            For Each aFixedCost In mTPProject.FixedCosts.mFixedCosts
                aFixedCostRow = New ccFixedCostRow(aFixedCost)
                ' A cost edit updates the totals, and a name edit relays the box out so the labels
                ' show the new names.
                AddHandler aFixedCostRow.RowChange, AddressOf UpdateTotal
                AddHandler aFixedCostRow.NameChange, AddressOf HandleNameChange
                mPanel.Controls.Add(aFixedCostRow)
                mRows.Add(aFixedCostRow, CStr(aFixedCost.ID))
            Next
        End If

        mFixedCostTotalRow = New ccFixedCostTotalRow(mTPProject)
        mPanel.Controls.Add(mFixedCostTotalRow)
        Me.Controls.Add(mPanel)

        Call RefreshBox()
        Me.ResumeLayout(False)
    End Sub

    Private Sub UpdateTotal()
        mFixedCostTotalRow.UpdateTotal()
        RaiseEvent CostChange()
    End Sub
    Private Sub HandleNameChange()
        Call RefreshBox()
    End Sub
    Private Sub HandlePanelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles mPanel.SizeChanged
        ' RefreshBox sets mPanel.Height, which lands here, so the box grows or shrinks with its
        ' rows and keeps a 50-pixel margin.
        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)
    End Sub
    Public Sub Add() Implements ITPFrameBox.Add
        Dim aFixedCostrow As ccFixedCostRow
        Dim aFixedCostAdd As fFixedCostAdd

        aFixedCostAdd = New fFixedCostAdd(TPProject.FixedCosts, Nothing)

        Call aFixedCostAdd.ShowDialog(Me)
        aFixedCostAdd.Dispose()

        ' A row is built only when the dialog reports that it added an item.
        If aFixedCostAdd.mItemAdded = True Then
            aFixedCostrow = New ccFixedCostRow(aFixedCostAdd.mFixedCost)
            AddHandler aFixedCostrow.RowChange, AddressOf UpdateTotal
            AddHandler aFixedCostrow.NameChange, AddressOf HandleNameChange

            mPanel.Controls.Add(aFixedCostrow)

            mRows.Add(aFixedCostrow, aFixedCostrow.mFixedCost.ID)

            Call RefreshBox()

        End If
    End Sub
    Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        Dim aPoint As System.Drawing.Point
        Dim aFixedCostRow As ccFixedCostRow
        Dim aFixedCost As sFixedCost

        aPoint = New Point
        ' This point is the layout cursor; it starts under the heading and moves down one row
        ' height per cost.
        aPoint = mLocationRow

        ' With no fixed costs, the totals row sits directly under the heading.
        If mTPProject.FixedCosts.mFixedCosts Is Nothing Then
        ElseIf mTPProject.FixedCosts.mFixedCosts.Length = 0 Then
        Else
            Dim vCount As Integer = mTPProject.FixedCosts.mFixedCosts.Length

            For Each aFixedCost In mTPProject.FixedCosts.mFixedCosts
                ' Example: heading 20 high, two rows 25 high; the rows land at Y 20 and 45, the
                ' totals at 70, and the panel becomes 70 plus the totals row's height.
                aFixedCostRow = mRows.Item(CStr(aFixedCost.ID))
                aFixedCostRow.Location = aPoint
                aFixedCostRow.mFixedCostLabel.Text = aFixedCost.Name
                aPoint.Y += aFixedCostRow.Height
            Next

        End If
        mFixedCostTotalRow.Location = aPoint

        mPanel.Height = aPoint.Y + mFixedCostTotalRow.Height
        ' Raised on every relayout, so Add and name changes also notify the container.
        RaiseEvent CostChange()
    End Sub
    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim vCount As Integer
        Dim aFixedCostRow As ccFixedCostRow
        Dim delRows As New Collection

        ' This first pass removes checked costs from the project and the panel, but only collects
        ' the rows, so mRows isn't changed while For Each is walking it.
        For Each aFixedCostRow In mRows
            If aFixedCostRow.mCheckbox.Checked = True Then
                TPProject.FixedCosts.Delete(aFixedCostRow.mFixedCost.ID)
                mPanel.Controls.Remove(aFixedCostRow)
                delRows.Add(aFixedCostRow)
            End If
        Next

        ' The bound is fixed when the loop starts, and each pass handles and removes item 1, so
        ' every collected row is processed once.
        For vCount = 1 To delRows.Count
            If TypeOf delRows.Item(1) Is ccFixedCostRow Then
                aFixedCostRow = delRows.Item(1)
                mRows.Remove(CStr(aFixedCostRow.mFixedCost.ID))
                delRows.Remove(1)
                aFixedCostRow.Dispose()
            End If
        Next

        ' RefreshBox finds no deleted IDs because those costs are already gone from the project.
        Call UpdateTotal()
        Call RefreshBox()
    End Sub
End Class
