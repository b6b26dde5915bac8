''' <summary>
''' Shows one cost row with a skillset link, a description, hours, hourly rate and a
''' currency-formatted cost. One constructor fills the row from a stored FTE and keeps it for the
''' move link. The other fills it from a skillset's totals within a workstream, taken from the
''' project's work products, and hides the description and move link. Clicking move opens a dialog,
''' then reloads the project panel's FTE box.
''' </summary>
Public Class ccFTERow

    'Variables
    Friend mFTE As sFTE

    'Events
    Public Event RowChanged()

    'Constructors
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByRef pFTE As sFTE)
        Me.New()
        ' Only this constructor sets mFTE, and the move handler depends on it, which is why the
        ' other constructor hides that link.
        mFTE = pFTE

        'Buildup the fte data
        Me.mLnkFTE.Text = mFTE.mSkillset.Name
        Me.mLblDesc.Text = mFTE.mName

        Me.mLblCost.Text = Format(mFTE.Cost(), "C")
        Me.mLblRate.Text = Format(mFTE.mSkillset.RatePerHour, "C")
        Me.mLblHours.Text = mFTE.Hours & " hrs @"

    End Sub

    Public Sub New(ByRef pSkillset As sSkillset, ByRef pWorkstream As sWorkstream)
        Me.New()

        Me.mLnkFTE.Text = pSkillset.Name
        Me.mLblDesc.Visible = False

        ' Hours and cost here are totals worked out from the project's work products for this
        ' skillset and workstream, not values stored on an FTE.
        Dim lHours As Double = pWorkstream.mWorkstreams.mTPProject.WorkProducts.GetSkillsetHours(pSkillset, pWorkstream)


        Dim lCost As Double = pWorkstream.mWorkstreams.mTPProject.WorkProducts.GetSkillsetCost(pSkillset, pWorkstream)

        Me.mLblCost.Text = Format(lCost, "C")
        Me.mLblRate.Text = Format(pSkillset.RatePerHour, "C")
        Me.mLblHours.Text = lHours & " hrs @"

        Me.mLinkMove.Visible = False
    End Sub

    Private Sub mLinkMove_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkMove.LinkClicked

        Dim lMove As New fMove(Me.mFTE.mFTEs.mTPProject, Me.mFTE, Nothing)
        lMove.ShowDialog()
        lMove.Dispose()

        Dim lProject As pProject
        Try
            ' The cast fails when the row is not hosted on an fCydetecPlanner form; the exception
            ' text is shown and the refresh is skipped.
            lProject = CType(Me.FindForm, fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        ' The FTE box is rebuilt after the dialog closes, so the panel reflects any change the
        ' dialog made.
        lProject.LoadBox(sTPConst.BoxType.FTE, Nothing)

    End Sub
End Class
