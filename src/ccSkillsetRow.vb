''' <summary>
''' One skill set of the project's skill set box: a check box, the name link, then type, rate and
''' overhead in the columns of the box's header labels.
''' </summary>
Public Class ccSkillsetRow

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pSkillset As sSkillset)
        MyClass.New()
        mSkillset = pSkillset
        UpdateLabels()
    End Sub

    Friend mSkillset As sSkillset

    ''' <summary>
    ''' Raised after the skill set was edited through its link.
    ''' </summary>
    Public Event SkillsetChange()

    Public ReadOnly Property Checked() As Boolean
        Get
            Return mCheckbox.Checked
        End Get
    End Property

    Public ReadOnly Property SkillSet() As sSkillset
        Get
            Return mSkillset
        End Get
    End Property

    ''' <summary>
    ''' OverheadPercent is a fraction, so 0.125 shows as "12.50%".
    ''' </summary>
    Public Sub UpdateLabels()
        mLnkSkillsetName.Text = mSkillset.Name
        mLblSSType.Text = mSkillset.mType.Name
        mLblRate.Text = Format(mSkillset.RatePerHour, "C")
        mLbOHPercent.Text = FormatNumber(mSkillset.OverheadPercent * 100, 2) + "%"
    End Sub

    Private Sub mLnkSkillsetName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkSkillsetName.LinkClicked
        Dim lfrmSkillsetAdd As New fSkillsetAdd(mSkillset.Skillsets, mSkillset)
        lfrmSkillsetAdd.ShowDialog(Me)
        lfrmSkillsetAdd.Dispose()
        UpdateLabels()
        RaiseEvent SkillsetChange()
    End Sub

End Class
