' Shows one program as a row of labels for its cost, description, start and end dates, plus a link
' with its name. LoadProgram stores the program, and UpdateLabels copies its fields into those
' labels. Clicking the name link raises ClickProgram with the stored program. Clicking the delete
' link asks for confirmation and then raises RemoveProgram with the program's name, so the
' container does the actual removal.
#Region " Option Statements "
Option Explicit On
Option Strict On
#End Region

Public Class ccProgramRow
    Inherits System.Windows.Forms.UserControl

#Region " Declarations "

    Friend mProgram As sTPProgram
    ''' <summary>
    ''' Set to True at the very start of LoadProgram, before the null check, so it is True even when
    ''' the load was refused.
    ''' </summary>
    Friend mIsLoaded As Boolean

#End Region

#Region " Construction / Destruction "

#Region "  New..."
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#End Region

#Region " Events "

#Region " Declarations "
    Public Delegate Sub ClickProgramEventHandler(ByRef pProgram As sTPProgram)
    ''' <summary>
    ''' Shadows hides any base-class member of the same name, and handlers receive the program
    ''' ByRef.
    ''' </summary>
    Public Shadows Event ClickProgram As ClickProgramEventHandler

    Public Delegate Sub RemoveProgramEventHandler(ByVal pName As String)
    Public Shadows Event RemoveProgram As RemoveProgramEventHandler

#End Region

#End Region

#Region " Public Methods "

#Region " LoadProgram "
    Public Sub LoadProgram(ByRef pProgram As sTPProgram)
        mIsLoaded = True
        If pProgram Is Nothing Then
            MsgBox("you've passed in an empty program!")
            Exit Sub
        End If
        Me.mProgram = pProgram
        UpdateLabels()


    End Sub

#End Region

#Region " UpdateLabels "
    ''' <summary>
    ''' Reads mProgram with no null check, so it depends on LoadProgram having stored a program
    ''' first.
    ''' </summary>
    Public Sub UpdateLabels()
        With mProgram
            ' Format "C" gives the cost as currency for the current culture, e.g. 1234.5 becomes
            ' "$1,234.50" under en-US.
            mLblCost.Text = Format(.Cost, "C")
            mLblDescription.Text = .mDescription
            mLblStartDate.Text = .StartDate.ToShortDateString
            mLblEndDate.Text = .EndDate.ToShortDateString
            mLnkProgramName.Text = .mName
        End With


    End Sub

#End Region

#End Region

#Region " Event Handling "
    Private Sub mLnkProgramName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkProgramName.LinkClicked
        RaiseEvent ClickProgram(mProgram)

    End Sub

    Private Sub mBtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mLnkDelete_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkDelete.LinkClicked
        Dim intResponse As MsgBoxResult
        intResponse = MsgBox("Are you sure you would like to delete this program, and all projects underneath it?", MsgBoxStyle.YesNoCancel)

        ' Only Yes raises the event; both No and Cancel just return.
        If intResponse = MsgBoxResult.Yes Then
            RaiseEvent RemoveProgram(mProgram.mName)
        Else : Exit Sub
        End If

    End Sub
#End Region


End Class
