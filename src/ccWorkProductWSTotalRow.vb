' Shows a read-only totals row of hours for one workstream: one disabled text box per project
' stage, laid left to right, then a bordered box for the overall total. The constructor builds the
' boxes in stage order and CalcRow fills them by walking the same stage collection, so box index
' and stage order stay matched.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms

Public Class ccWorkProductWSTotalRow

    'RUNTIME VARIABLES
    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    ''' <summary>
    ''' Starts with one slot that is never filled, because the constructor always grows the array
    ''' before storing, so the stage boxes sit at index 1 onward.
    ''' </summary>
    Friend mTxtArray(0) As System.Windows.Forms.TextBox
    Friend mTxtTotal As System.Windows.Forms.TextBox

    Public Event RowChange()

    ''' <summary>
    ''' The string argument is ignored; the call forwards to the disposing overload.
    ''' </summary>
    Public Overloads Sub Dispose(ByVal str As String)

        Me.Dispose(True)


    End Sub

    Public Overloads ReadOnly Property Checked() As Boolean
        Get
            Return mChk.Checked
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByVal pWorkstream As sWorkstream)
        Me.New() ' initialize components

        mTPProject = pTPProject
        mWorkstream = pWorkstream

        Me.SuspendLayout()
        Dim s As sStage
        Dim newTxt As System.Windows.Forms.TextBox
        Dim ptLoc As New Point(0, 0)
        ' IF NO STAGES THEN I HAVE TO PUT A BLANK IN THERE.
        mLblDesc.Text = "TOTALS"
        ' With no stages only the total box is built, so the label stays visible to explain the
        ' empty row.
        If mTPProject.Stages.Count = 0 Then
            mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If
        For Each s In mTPProject.Stages.Stages
            newTxt = New System.Windows.Forms.TextBox()
            newTxt.Size = New System.Drawing.Size(204, 20)
            newTxt.Enabled = False
            newTxt.Location = ptLoc
            If mTxtArray.Length = 0 Then
                mTxtArray(0) = newTxt
            Else
                ' Grows the array by one and stores into the new last slot; two stages end with
                ' three slots, boxes at 1 and 2.
                ReDim Preserve mTxtArray(mTxtArray.Length)
                mTxtArray(mTxtArray.Length - 1) = newTxt
            End If
            mPanelStage.Controls.Add(newTxt)
            ptLoc.X = ptLoc.X + newTxt.Width
        Next
        ' TOTAL TEXTBOX
        newTxt = New System.Windows.Forms.TextBox()
        newTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        newTxt.Size = New System.Drawing.Size(204, 20)
        newTxt.Location = ptLoc
        newTxt.Enabled = False
        mPanelStage.Controls.Add(newTxt)
        ptLoc.X = ptLoc.X + newTxt.Width
        mTxtTotal = newTxt


        'DETERMINE SIZE FROM TEXTBOX SQUEEZES
        mPanelStage.Width = ptLoc.X
        ' Boxes are 204 wide, so two stages give boxes at X 0 and 204, the total at 408 and a
        ' panel width of 612.
        Me.Width = mPanelStage.Width + mPanelTitle.Width
        CalcRow()
        Me.ResumeLayout(False)
    End Sub

    Public Sub CalcRow()
        ' Starts at 1 to match the constructor's slots; more stages than boxes would run past the
        ' array's end.
        Dim a As Integer = 1
        Dim s As sStage
        For Each s In Me.mTPProject.Stages.Stages
            Me.mTxtArray(a).Text = FormatNumber(Me.mWorkstream.WorkProductCountHours(s), 2)
            a += 1
        Next
        Me.mTxtTotal.Text = FormatNumber(Me.mWorkstream.WorkProductCountHours, 2)
    End Sub

    ''' <summary>
    ''' Shadows rather than overrides, so a call through a plain Control reference repaints without
    ''' recalculating.
    ''' </summary>
    Public Shadows Sub Refresh()
        MyBase.Refresh()
        CalcRow()
    End Sub

End Class
