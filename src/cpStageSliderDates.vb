' A small form that shows a stage's start and end dates as one label and sizes itself to fit that
' text.
#Region "Imports"
#End Region

Public Class cpStageSliderDates

#Region "Instance Variables"
    Friend mStage As sStage
#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    Public Sub New(ByRef pStage As sStage)
        MyBase.New()
        InitializeComponent()

        mStage = pStage

        mLabelDates.Text = mStage.StartDate & " - " & mStage.EndDate
        mLabelDates.Font = sTPConst.FontLinkLabel
        ' A label 100 pixels wide gives a form 116 pixels wide.
        Me.Width = mLabelDates.Width + 16

    End Sub

#End Region

End Class
