''' <summary>
''' Shows one skill set as a row of labels; LoadSkill stores it and fills the labels, and each link
''' raises an event carrying it to the host.
''' </summary>
Public Class ccSkillsetMajorRow

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables"
    Friend mSkillset As sSkillset

#End Region

#Region "Events"
    Public Event ClickSkillset(ByRef pSkillset As sSkillset)
    Public Event SkillSetRemove(ByRef pSkillset As sSkillset)

#End Region

    Friend mIsLoaded As Boolean

    Public Sub LoadSkill(ByRef pSkillset As sSkillset)
        mIsLoaded = True
        ' A null skill set still sets mIsLoaded, and mSkillset keeps its previous value.
        If pSkillset Is Nothing Then
            MsgBox("you've passed in an empty program!")
        Else
            mSkillset = pSkillset
            UpdateLabels()
        End If
    End Sub
    ''' <summary>
    ''' Reads mSkillset directly, so LoadSkill must first be given a non-null skill set.
    ''' </summary>
    Public Sub UpdateLabels()
        mLblCapacity.Text = FormatNumber(mSkillset.FTECapacity, 1)
        mLblRate.Text = Format(mSkillset.RatePerHour, "C")
        mLblSSType.Text = mSkillset.mType.Name
        ' OverheadPercent is a fraction, so 0.125 shows as "12.50%".
        mLbOHPercent.Text = FormatNumber(mSkillset.OverheadPercent * 100, 2) + "%"
        mLnkSkillsetName.Text = mSkillset.Name
    End Sub

    Private Sub mLnkProgramName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkSkillsetName.LinkClicked
        RaiseEvent ClickSkillset(mSkillset)
    End Sub

    Private Sub mDelSkillset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mDelSkillset.LinkClicked
        RaiseEvent SkillSetRemove(mSkillset)
    End Sub

End Class
