' Popup form for adding a new project partner or editing an existing one. The parameterized
' constructor stores the partner collection and the optional partner, then fills the controls; a
' partner of Nothing means add mode. Save checks the name and rate, then either creates the
' partner through the collection or writes the values onto the existing one, raises OpenForm and
' closes. The rate box is reformatted as currency whenever it is validated.
Imports System.ComponentModel
Imports System.Exception

Public Class fProjectPartner

    Inherits ciFormPopUp

    Public Event OpenForm()

    Friend mProjectPartners As sProjectPartners
    Friend mProjectPartner As sProjectPartner

    Public Sub New(ByRef pProjectPartners As sProjectPartners, Optional ByRef pProjectPartner As sProjectPartner = Nothing)

        ' Runs the parameterless constructor first so InitializeComponent has created the controls
        ' before MyInit uses them.
        MyClass.New()
        mProjectPartners = pProjectPartners
        mProjectPartner = pProjectPartner
        Call MyInit()

    End Sub
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MyInit()

        Me.SuspendLayout()

        mCmbSKillset.Items.AddRange(mProjectPartners.mTPProject.Skillsets.Skillsets)
        mCmbSkillset.ValueMember = "ID"
        mCmbSkillset.DisplayMember = "Name"
        ' Needs at least one skillset in the list, since setting index 0 on an empty combo throws.
        mCmbSkillset.SelectedIndex = 0
        mCmbSkillset.DropDownStyle = ComboBoxStyle.DropDownList
        Me.BackColor = sTPConst.ColorFormBack
        If Not mProjectPartner Is Nothing Then
            txtName.Text = mProjectPartner.Name
            mCmbSKillset.SelectedItem = mProjectPartner.mSkillset
            mTxtRate.Text = Format(mProjectPartner.mRate, "C")
            Title = "Edit Project Partner"

        Else
            Title = "Add Project Partner"
        End If

        Me.ResumeLayout(False)

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Names made only of spaces are rejected, but the untrimmed text is what gets saved.
        If Trim(txtName.Text) = "" Then
            MsgBox("Please enter a name for the Project Partner.")
            Exit Sub
        End If
        Dim pName As String = txtName.Text
        Dim pSkillset As sSkillset = CType(mCmbSKillset.SelectedItem, sSkillset)
        Dim pRate As Double
        Try
            ' Implicit conversion: text that cannot become a Double throws, and the save stops
            ' here with nothing changed.
            pRate = mTxtRate.Text
        Catch ex As Exception
            MsgBox("Please be sure Rate is a number.")
            Exit Sub
        End Try
        mTxtRate.Text = Format(pRate, "C")
        If mProjectPartner Is Nothing Then
            mProjectPartner = mProjectPartners.NewProjectPartner(pName, pSkillset, pRate)
        Else
            With mProjectPartner
                .Name = pName
                .mSkillset = pSkillset
                .mRate = pRate

            End With
        End If

        ' Raised only after a successful save, and before the form closes.
        RaiseEvent OpenForm()
        Me.Close()

    End Sub

    Private Sub mTxtRate_TextChanged(ByVal sender As Object, ByVal e As CancelEventArgs) Handles mTxtRate.Validating

        Dim pDec As Decimal
        ' An empty box is accepted and shown as zero in currency format.
        If mTxtRate.Text = "" Then
            pDec = 0
        Else
            Try
                pDec = mTxtRate.Text
            Catch ex As Exception
                ' Cancelling validation keeps focus in the rate box until its text converts to a
                ' number.
                e.Cancel = True
                Exit Sub
            End Try
        End If
        mTxtRate.Text = Format(pDec, "C")

    End Sub
End Class
