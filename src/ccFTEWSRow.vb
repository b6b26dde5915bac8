''' <summary>
''' A row control that shows one FTE's per-stage values next to their total, laid out to line up
''' with the column widths of ccFTEWSRowHead. The constructor adds one ccFTEWSCell per project stage
''' from left to right, then a read-only total box. Whenever a cell is validated or raises
''' CostChange, RecalcRow re-reads mFTE.SumCount into the total box and raises RowChange. The
''' description and move links open modal dialogs, then refresh the row or reload the project panel.
''' </summary>
Public Class ccFTEWSRow

    Friend mTPProject As sTPProject
    Friend mFTE As sFTE

    Friend mTxtTotal As TextBox

    Public Event RowChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pFTE As sFTE)
        ' MyClass.New runs InitializeComponent first, so the designer controls such as mLblDesc
        ' and mPanelStage exist before they are filled in below.
        MyClass.New()
        Me.mTPProject = pTPProject
        Me.mFTE = pFTE

        Me.SuspendLayout()

        Dim wLbl As TextBox

        If mFTE.mName <> "" Then
            Me.mLblDesc.Text = mFTE.mSkillset.Name & "  (" & mFTE.mName & ")"
        Else
            Me.mLblDesc.Text = mFTE.mSkillset.Name
        End If
        If mTPProject.Stages.Count = 0 Then
            Me.mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If

        ' Each control is placed at wpos and then pushes X right by its width, so with 3 stages
        ' the cells sit at X 0, 128 and 256 and the total sits at 384.
        Dim wpos As Point = New Point(0, 0)
        Dim wTB As ccFTEWSCell
        For Each wStage As sStage In mTPProject.Stages.Stages
            wTB = New ccFTEWSCell(mFTE.GetFTEStage(wStage))
            wTB.Size = New System.Drawing.Size(128, 20)
            wTB.Location = wpos
            ' Both handlers re-total the row, whether focus leaves a cell or the cell reports a
            ' cost change.
            AddHandler wTB.Validated, AddressOf RecalcRow
            AddHandler wTB.CostChange, AddressOf Me.RecalcRow
            mPanelStage.Controls.Add(wTB)
            wpos.X += wTB.Width
        Next

        'total
        wLbl = New TextBox
        wLbl.BorderStyle = BorderStyle.FixedSingle
        wLbl.Size = New System.Drawing.Size(128, 20)
        wLbl.Location = wpos
        wLbl.Text = FormatNumber(mFTE.SumCount, 2)
        ' The total box is disabled so it only displays the sum.
        wLbl.Enabled = False
        mPanelStage.Controls.Add(wLbl)
        wpos.X += wLbl.Width

        ' The reference is kept so that RecalcRow can rewrite the total later.
        mTxtTotal = wLbl

        ' With 3 stages the panel becomes 512 wide, and the row widens to fit it beside the title
        ' panel.
        mPanelStage.Width = wpos.X
        Me.Width = (mPanelStage.Width + mPanelTitle.Width)

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' This overload has the EventHandler signature needed for Validated, while the parameterless
    ''' overload below does the same work for handlers that pass no arguments.
    ''' </summary>
    Private Sub RecalcRow(ByVal sender As Object, ByVal e As EventArgs)
        'recalc total
        mTxtTotal.Text = FormatNumber(mFTE.SumCount, 2)
        RaiseEvent RowChange()
    End Sub

    Private Sub RecalcRow()
        'recalc total
        mTxtTotal.Text = FormatNumber(mFTE.SumCount, 2)
        RaiseEvent RowChange()
    End Sub

    Private Sub mLblDesc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLblDesc.LinkClicked
        Dim wFTE As New fFTE(mTPProject, mFTE.mWorkstream, mFTE)
        wFTE.ShowDialog()
        wFTE.Dispose()
        ' Refresh writes the possibly edited name and skillset back into the label, and RowChange
        ' lets listeners re-total.
        Me.Refresh()
        RaiseEvent RowChange()
    End Sub

    Public Overloads Sub Refresh()
        MyBase.Refresh()
        ' The check covers calls made before the second constructor has set mFTE.
        If mFTE IsNot Nothing Then
            If mFTE.mName <> "" Then
                Me.mLblDesc.Text = mFTE.mSkillset.Name & "  (" & mFTE.mName & ")"
            Else
                Me.mLblDesc.Text = mFTE.mSkillset.Name
            End If
        End If
    End Sub

    Private Sub mLinkMove_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkMove.LinkClicked
        Dim wFrm As New fMove(mTPProject, mFTE, Nothing)
        wFrm.ShowDialog()
        wFrm.Dispose()
        Dim wPanel As pProject
        ' Only a row hosted in fCydetecPlanner can reach the project panel. Elsewhere the error is
        ' shown and the workplan is not reloaded.
        Try
            wPanel = CType(Me.FindForm(), fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' The project panel is rebuilt in its FTE view, so it shows the result of the move.
        wPanel.LoadBox(sTPConst.BoxType.FTE, Nothing)

    End Sub

    Public ReadOnly Property Checked() As Boolean
        Get
            Return Me.mChk.Checked
        End Get
    End Property
End Class
