''' <summary>
''' One fixed cost: a check box and name link, one cost box per stage in stage order, then a
''' read-only total, in the same 128-pixel columns as ccFTEWSRowHead.
''' </summary>
Public Class ccFixedCostRow

    Friend mFixedCost As sFixedCost

    Friend mTxtTotal As TextBox

    Public Event RowChange()
    Public Event NameChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pFixedCost As sFixedCost)
        MyClass.New()
        mFixedCost = pFixedCost

        Me.SuspendLayout()

        mFixedCostLabel.Text = mFixedCost.Name
        If mFixedCost.FixedCosts.mTPProject.Stages.Count = 0 Then
            Me.mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If

        Dim wpos As Point = New Point(0, 0)
        Dim wTB As TextBox
        For Each wStage As sStage In mFixedCost.FixedCosts.mTPProject.Stages.Stages
            wTB = New TextBox
            wTB.BorderStyle = BorderStyle.FixedSingle
            wTB.Size = New System.Drawing.Size(128, 20)
            wTB.Location = wpos
            ' CostValidating converts this Name back with CInt to find the stage, so the Name must
            ' stay the stage ID.
            wTB.Name = CStr(wStage.ID)
            wTB.Text = Format(mFixedCost.GetFixedCostStageByID(wStage.ID).Cost, "C")
            AddHandler wTB.Validating, AddressOf CostValidating
            mPanelStage.Controls.Add(wTB)
            wpos.X += wTB.Width
        Next

        'total
        wTB = New TextBox
        wTB.BorderStyle = BorderStyle.FixedSingle
        wTB.Size = New System.Drawing.Size(128, 20)
        wTB.Location = wpos
        wTB.Text = Format(mFixedCost.Cost, "C")
        ' Disabled so the total changes only through recalculation.
        wTB.Enabled = False
        mPanelStage.Controls.Add(wTB)
        wpos.X += wTB.Width
        mTxtTotal = wTB

        mPanelStage.Width = wpos.X
        Me.Width = (mPanelStage.Width + mPanelTitle.Width)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Empty text means a cost of 0. Any other text that does not convert cancels validation,
    ''' which keeps focus in the box.
    ''' </summary>
    Private Sub CostValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim lTextbox As TextBox = CType(sender, TextBox)
        Dim lValue As Decimal

        If lTextbox.Text = "" Then
            lValue = 0
        Else
            Try
                lValue = CType(lTextbox.Text, Decimal)
            Catch exp As Exception
                e.Cancel = True
                Exit Sub
            End Try
        End If

        mFixedCost.GetFixedCostStageByID(CInt(lTextbox.Name)).Cost = lValue
        lTextbox.Text = Format(lValue, "C")
        mTxtTotal.Text = Format(mFixedCost.Cost, "C")
        RaiseEvent RowChange()
    End Sub

    Private Sub mFixedCostLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mFixedCostLabel.LinkClicked
        Dim lFixedCostAdd As New fFixedCostAdd(mFixedCost.FixedCosts, mFixedCost)
        lFixedCostAdd.ShowDialog(Me)
        lFixedCostAdd.Dispose()
        mFixedCostLabel.Text = mFixedCost.Name
        RaiseEvent NameChange()
    End Sub

End Class
