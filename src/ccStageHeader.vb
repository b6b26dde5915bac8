''' <summary>
''' Builds a strip of stage labels, one per stage in stage order, placed left to right GanttWidth
''' apart, then sizes itself to fit them. The project constructor stores the flags and project
''' before MyInit, which reads all three; the empty constructor builds no labels. Shown links use
''' ciStageLabel, otherwise ciStageLabelTxt.
''' </summary>
Public Class ccStageHeader

    Private m_TPProject As sTPProject
    Private m_Location As Point
    Friend mShowLink, mMakeHigh As Boolean

    Public ReadOnly Property TPProject() As sTPProject
        Get
            Return m_TPProject
        End Get
    End Property

#Region " Initialization "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByVal pStageDates As Boolean, Optional ByVal pShowLink As Boolean = True, Optional ByVal pMakeHigh As Boolean = False)
        Me.New()

        mShowLink = pShowLink
        mMakeHigh = pMakeHigh
        m_TPProject = pTPProject
        MyInit(pStageDates)
    End Sub

    Private Sub MyInit(ByVal bStageDates As Boolean)

        SuspendLayout()

        Dim myStage As sStage
        Dim myStageLbl As ciStageLabel = Nothing
        Dim myStageLblTxt As ciStageLabelTxt = Nothing
        Dim myTotLength As Integer = 0

        ' The warning does not stop the build: with no ordered stages, nothing is added, width
        ' ends at 0 and height falls back to RowHeight.
        If m_TPProject.Stages.Stages Is Nothing OrElse m_TPProject.Stages.Stages.Length = 0 Then
            MsgBox("There are no stages.  This view cannot be rendered.")
        End If

        Dim i As Integer
        For i = 0 To TPProject.Stages.CountOrder - 1
            myStage = TPProject.Stages.GetStageByOrder(i)

            If mShowLink Then
                myStageLbl = New ciStageLabel(myStage, bStageDates, mShowLink)
                myStageLbl.Location = New Point(myTotLength, m_Location.Y)
                Me.Controls.Add(myStageLbl)
            Else
                myStageLblTxt = New ciStageLabelTxt(myStage, bStageDates, mShowLink, mMakeHigh)
                myStageLblTxt.Location = New Point(myTotLength, m_Location.Y)
                Me.Controls.Add(myStageLblTxt)
            End If

            ' With three stages, labels start at x = 0, GanttWidth and 2 × GanttWidth, and the
            ' width becomes 3 × GanttWidth.
            myTotLength = CType(myTotLength + sTPConst.GanttWidth, Integer)
        Next

        Me.Width = myTotLength

        ' Height comes from the last label built; text labels without the high flag leave
        ' myStageLbl unset, so RowHeight is used.
        If mMakeHigh AndAlso myStageLblTxt IsNot Nothing Then
            Me.Height = myStageLblTxt.Height
        ElseIf myStageLbl Is Nothing Then
            Me.Height = sTPConst.RowHeight
        Else
            Me.Height = myStageLbl.Height
        End If

        ResumeLayout(False)

    End Sub

#End Region

End Class
