' Shows one work product as a horizontal row of controls: activity and complexity combo boxes, a
' custom-hours check box, one cell per project stage and a read-only total box at the right. The
' constructor lays the stage cells out left to right, each 204 pixels wide, then appends the total
' panel. Combo and check box edits write straight into the work product and then call Refresh.
' Refresh re-syncs every control and cell from the work product, rewrites the total and raises
' RowChange. A cell's Validated event only recomputes the total, while a cell's SkillsetChange
' leads to a full Refresh.
Option Strict On
Option Explicit On 

Public Class ccWorkProductWSRow
    Inherits System.Windows.Forms.UserControl

    Friend mTPProject As sTPProject
    Friend mWorkProduct As sWorkProduct

    Friend mTxtTotal As TextBox

    Event RowChange()
    Event SkillsetChange()

    Overloads Sub Dispose(ByVal str As String)
        Dispose(True)
    End Sub

    Friend mRowHeight As Integer = 36

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkProduct As sWorkProduct)
        Me.New()

        mTPProject = pTPProject
        mWorkProduct = pWorkProduct

        Me.SuspendLayout()

        ' Create control
        mLblDesc.Text = "more..."
        ' Activity combo box (WorkProduct)
        mCmbActivity.BeginUpdate()
        ' The combos hold the enum values themselves, so the handlers can cast SelectedItem
        ' straight back to the enum.
        mCmbActivity.Items.Add(sWorkProducts.Activity.Create)
        mCmbActivity.Items.Add(sWorkProducts.Activity.Change)
        mCmbActivity.Items.Add(sWorkProducts.Activity.Review)
        mCmbActivity.EndUpdate()
        mCmbActivity.SelectedItem = mWorkProduct.mActivity
        ' Complexity combo box
        mCmbRating.BeginUpdate()
        mCmbRating.Items.Add(sWorkProducts.Complexity.Low)
        mCmbRating.Items.Add(sWorkProducts.Complexity.Medium)
        mCmbRating.Items.Add(sWorkProducts.Complexity.High)
        mCmbRating.EndUpdate()
        mCmbRating.SelectedItem = mWorkProduct.mRating
        ' With no stages the label reads "No stages". Otherwise it is hidden and the stage cells
        ' take its place.
        If mTPProject.Stages.Count = 0 Then mLblStage1.Text = "No stages" Else mLblStage1.Visible = False

        Dim stagePanel As System.Windows.Forms.Panel
        Dim pStage As sStage
        Dim wp_cell As ccWorkProductWSCell
        Dim ctlLoc As New System.Drawing.Point(0, 0)

        For Each pStage In mTPProject.Stages.Stages
            ' Each cell is bound to this work product's record for that stage, so editing a cell
            ' changes the hours behind the total.
            Dim cellStage As sWorkProductStage = mWorkProduct.GetWorkProductStage(pStage)
            wp_cell = New ccWorkProductWSCell(cellStage)
            With wp_cell
                .Size = New Drawing.Size(204, mRowHeight)
                .Location = ctlLoc
                AddHandler .Validated, AddressOf RecalcRow
                AddHandler .SkillsetChange, AddressOf HandleSkillsetChange
            End With
            mPanelStage.Controls.Add(wp_cell)
            ' Worked example: with three stages the cells sit at X = 0, 204 and 408, and ctlLoc.X
            ' ends at 612, where the total panel goes.
            ctlLoc.X += wp_cell.Width
        Next pStage

        ' Create total panel
        stagePanel = New System.Windows.Forms.Panel
        With stagePanel
            .Size = New Drawing.Size(204, mRowHeight)
            .Location = ctlLoc
            .BackColor = System.Drawing.Color.LightSteelBlue
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

            Dim mTextBox As New System.Windows.Forms.TextBox
            With mTextBox
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .Size = New Drawing.Size(204, 20)
                .Location = New System.Drawing.Point(0, 4)
                .Text = FormatNumber(mWorkProduct.Hours, 2)
                .Enabled = False
            End With
            .Controls.Add(mTextBox)

            mPanelStage.Height = mRowHeight
            Me.Height = mRowHeight
            mPanelStage.Controls.Add(stagePanel)

            ' The text box is as wide as its panel, so in the three-stage example X reaches 816,
            ' which becomes the stage panel width.
            ctlLoc.X += mTextBox.Width
            mTxtTotal = mTextBox
        End With

        mPanelStage.Width = ctlLoc.X
        ' The whole row is the stage area plus the designer-built title panel to its left.
        Me.Width = mPanelStage.Width + Me.mPanelTitle.Width
        Me.ResumeLayout(False)

    End Sub

    Private Sub RecalcRow(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the total is rewritten here, which is lighter than a full Refresh, but listeners
        ' still hear RowChange.
        mTxtTotal.Text = FormatNumber(mWorkProduct.Hours, 2)
        RaiseEvent RowChange()
    End Sub

    Private Sub mLblDesc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLblDesc.LinkClicked
        ' Start the pop-up form
        Dim mForm As fWorkProduct = New fWorkProduct(mTPProject, mWorkProduct.mWorkstream, mWorkProduct)
        mForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        ' Refresh then shows any edits made in the dialog.
        mForm.Dispose()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shadows hides the base Refresh, so a call made through a plain Control reference runs only
    ''' the base version and skips this re-sync.
    ''' </summary>
    Public Shadows Sub Refresh()
        MyBase.Refresh()
        Me.SuspendLayout()
        Dim myLink As System.Windows.Forms.Control
        If Not mWorkProduct Is Nothing Then
            mCmbActivity.SelectedItem = mWorkProduct.mActivity
            mCmbRating.SelectedItem = mWorkProduct.mRating
            mCheckUseCustom.Checked = mWorkProduct.mUseCustomHours
            For Each myLink In mPanelStage.Controls
                ' The type check skips the total panel, which shares mPanelStage with the cells.
                If TypeOf myLink Is ccWorkProductWSCell Then
                    Dim myCell As ccWorkProductWSCell = CType(myLink, ccWorkProductWSCell)
                    myCell.Refresh()
                End If
            Next myLink

            ' The Nothing check covers calls that arrive before the total box exists, such as
            ' selection changes made earlier in the constructor.
            If Not mTxtTotal Is Nothing Then mTxtTotal.Text = FormatNumber(mWorkProduct.Hours, 2)
            RaiseEvent RowChange()
        End If
        Me.ResumeLayout(False)
    End Sub

    Sub HandleChangeActivity(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbActivity.SelectedValueChanged
        mWorkProduct.mActivity = CType(mCmbActivity.SelectedItem, sWorkProducts.Activity)
        Refresh()
    End Sub

    Sub HandleChangeRating(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCmbRating.SelectedValueChanged
        mWorkProduct.mRating = CType(mCmbRating.SelectedItem, sWorkProducts.Complexity)
        Refresh()
    End Sub

    Public Sub HandleSkillsetChange()
        Refresh()
    End Sub

    Private Sub mLinkMove_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkMove.LinkClicked
        ' The move dialog gets no FTE, only the work product.
        Dim tFTE As sFTE = Nothing
        Dim fMove As New fMove(mTPProject, tFTE, mWorkProduct)
        fMove.ShowDialog()
        fMove.Dispose()

        ' Refresh the detail panel
        Dim panelProject As pProject
        ' If the host form is missing or is not an fCydetecPlanner, the exception is shown and the
        ' FTE box is not reloaded.
        Try : panelProject = CType(Me.FindForm, fCydetecPlanner).mPanelProject
        Catch ex As Exception : MsgBox(ex.ToString) : Exit Sub
        End Try
        panelProject.LoadBox(sTPConst.BoxType.FTE, Nothing)
    End Sub

    Private Sub mCheckUseCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mCheckUseCustom.CheckedChanged
        ' The work product's own method applies the flag. Refresh then shows the hours that
        ' result.
        mWorkProduct.UseCustomHours(mCheckUseCustom.Checked)
        Refresh()
    End Sub

End Class
