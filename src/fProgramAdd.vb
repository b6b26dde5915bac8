''' <summary>
''' Dialog that either adds a new program or edits an existing one, chosen by the constructor used:
''' the planner overload leaves mProgram Nothing, while the program overload sets mProgram, takes
''' its planner and prefills both boxes. Save requires a non-blank name and description, asks the
''' planner whether the name is acceptable, then adds or updates the program and closes.
''' </summary>
Public Class fProgramAdd
    Inherits System.Windows.Forms.Form
    Friend mPlanner As sCydetecPlanner
    Friend mProgram As sTPProgram
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pPLanner As sCydetecPlanner)
        MyClass.New()
        mPlanner = pPLanner
    End Sub

    ''' <summary>
    ''' Runs the designer constructor first so the text boxes exist before they are filled from the
    ''' program.
    ''' </summary>
    Public Sub New(ByRef pProgram As sTPProgram)
        MyClass.New()
        mProgram = pProgram
        mPlanner = mProgram.mPlanner
        mTxtName.Text = mProgram.mName
        mTxtDescription.Text = mProgram.mDescription
    End Sub

#End Region

    Private Sub mBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnSave.Click
        If Not Trim(mTxtName.Text) = "" And Not Trim(mTxtDescription.Text) = "" Then
            If mPlanner.IsProgramNameOk(mTxtName.Text, mProgram) Then
                If mProgram Is Nothing Then
                    Dim oProgram As New sTPProgram(mTxtName.Text, Trim(mTxtDescription.Text), mPlanner)
                    mPlanner.AddProgram(oProgram)
                Else
                    mProgram.mName = mTxtName.Text
                    mProgram.mDescription = mTxtDescription.Text
                End If

                Me.Close()
            Else
                MsgBox("This name has already been used by another program.  Please enter a unique program name.")
            End If
        Else
            MsgBox("Name and description cannot be blank.")
        End If
    End Sub


End Class
