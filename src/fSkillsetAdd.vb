' Popup form that adds a new skill set to a skill set collection or edits an existing one. The
' constructor stores the collection and the optional skill set, and MyInit fills the type list
' and, when editing, the fields. Save checks each input, then either creates the skill set through
' the collection or overwrites the existing one. It raises OpenForm only after a successful save.
' The Validating handlers reformat the rate and overhead boxes as the user leaves them.
Option Explicit On 

Public Class fSkillsetAdd
    Inherits ciFormPopUp
    Private m_SkillSets As sSkillsets
    Private m_SkillSet As sSkillset

    Public Event OpenForm()

    ReadOnly Property SkillSets() As sSkillsets
        Get
            Return m_SkillSets
        End Get
    End Property

    ReadOnly Property SkillSet() As sSkillset
        Get
            Return m_SkillSet
        End Get
    End Property


    ''' <summary>
    ''' Passing no skill set puts the form in add mode, and MyInit and Save both branch on that.
    ''' </summary>
    Public Sub New(ByRef pSkillsets As sSkillsets, Optional ByRef pSkillset As sSkillset = Nothing)
        MyBase.New()
        InitializeComponent()
        m_SkillSets = pSkillsets
        m_SkillSet = pSkillset
        MyInit()
    End Sub

    Private Sub MyInit()
        Me.SuspendLayout()
        Me.BackColor = sTPConst.ColorFormBack

        mCmbType.BeginUpdate()
        ' Default types are created when none exist, so the list has an item at index 0 for add
        ' mode.
        If m_SkillSets.mSSTypes.mTypes Is Nothing Then
            m_SkillSets.mSSTypes.CreateDefaultTypes()
        End If
        mCmbType.Items.AddRange(m_SkillSets.mSSTypes.mTypes)
        mCmbType.DisplayMember = "Name"
        mCmbType.EndUpdate()

        If SkillSet Is Nothing Then
            Me.Title = "Add Skill Set"
            mCmbType.SelectedIndex = 0
        Else
            Me.Title = "Edit Skill Set"
            txtName.Text = SkillSet.Name()
            txtOverhead.Text = Format(SkillSet.OverheadPercent(), "0.0%")
            txtRate.Text = Format(SkillSet.RatePerHour(), "C")
            txtComments.Text = SkillSet.Comments()
            ' The stored type object is selected, so it must be one of the objects placed in the
            ' list from mTypes.
            mCmbType.SelectedItem = m_SkillSet.mType
            txtFTECapacity.Text = SkillSet.FTECapacity()
        End If

        Me.ResumeLayout(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each check shows a message and exits before anything is changed, so a failed save leaves the
    ''' skill set untouched.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim vOverheadPercent As Double
        Dim vRatePerHour As Double
        Dim vType As sSSType
        Dim sName As String
        Dim sComments As String
        Dim vFTECapacity As Double = 1.0

        Try
            vRatePerHour = CDbl(txtRate.Text)
        Catch se As Exception
            MsgBox("Rate Per Hour must be numeric")
            Exit Sub
        End Try

        Try
            ' The percent sign is stripped and the value divided by 100, so "12.5%" becomes 0.125.
            ' MyInit's "0.0%" format turns it back into 12.5%.
            vOverheadPercent = CDbl(Replace(txtOverhead.Text, "%", ""))
            vOverheadPercent /= 100
        Catch se As Exception
            MsgBox("Overhead Percent must be numeric")
            Exit Sub
        End Try

        Try
            ' The value is rounded to one decimal through FormatNumber. For example, 1.26 becomes
            ' "1.3" and then 1.3. Zero is accepted and only negatives are rejected.
            vFTECapacity = FormatNumber(CDbl(txtFTECapacity.Text), 1)
            If (vFTECapacity < 0) Then
                MsgBox("FTE Capacity must be a positive number.")
                Exit Sub
            End If
        Catch se As Exception
            MsgBox("FTE Capacity must be numeric.")
            Exit Sub
        End Try

        txtFTECapacity.Text = vFTECapacity

        If Trim(txtName.Text) = "" Then
            MsgBox("Please enter a Name")
            Exit Sub
        End If

        ' The trimmed name is passed with the skill set being edited, or with Nothing when adding.
        If Not m_SkillSets.CheckName(Trim(txtName.Text), m_SkillSet) Then
            MsgBox("Skill sets must have unique names.  There already exists a skill set of this name.")
            Exit Sub
        End If


        sName = txtName.Text
        sComments = txtComments.Text

        If SkillSet Is Nothing Then
            m_SkillSet = SkillSets.NewSkillset(sName, vRatePerHour, vOverheadPercent, sComments, vFTECapacity)
            m_SkillSet.mType = CType(mCmbType.SelectedItem, sSSType)
        Else
            With SkillSet
                .Name() = sName
                .RatePerHour() = vRatePerHour
                .OverheadPercent() = vOverheadPercent
                .Comments() = sComments
                .mType = CType(mCmbType.SelectedItem, sSSType)
                .FTECapacity() = vFTECapacity
            End With
        End If

        ' OpenForm is raised only here, so Cancel closes the form without raising it.
        RaiseEvent OpenForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty text is shown as zero currency. Unparsable text cancels validation, which leaves the
    ''' bad text in place.
    ''' </summary>
    Private Sub MyFormat(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
        Dim c As Decimal
        If txtRate.Text = "" Then
            c = 0.0
        Else
            Try
                c = CDec(txtRate.Text)
            Catch se As Exception
                e.Cancel = True
                Exit Sub
            End Try
        End If

        txtRate.Text = Format(c, "C")

    End Sub

    ''' <summary>
    ''' Unlike the rate box, empty text fails the conversion here and cancels validation.
    ''' </summary>
    Private Sub ValidateOverheadPercent(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOverhead.Validating
        Dim c As Decimal
        Try
            c = CDec(CDbl(Replace(txtOverhead.Text, "%", "")) / 100)
        Catch se As Exception
            e.Cancel = True
            Exit Sub
        End Try

        txtOverhead.Text = Format(c, "0.0%")
    End Sub
End Class
