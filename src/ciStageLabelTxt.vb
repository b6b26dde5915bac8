''' <summary>
''' Plain-text counterpart of ciStageLabel: the stage's name, and its dates below the name when
''' asked. makeHigh gives the label the full label height.
''' </summary>
Public Class ciStageLabelTxt
    Inherits ciLabelTxt

    Public Sub New(ByRef pStage As sStage, ByVal pStageDates As Boolean, ByVal pShowLink As Boolean, ByVal pMakeHigh As Boolean)
        MyBase.New()

        If pStageDates Then
            Me.Text = pStage.Name & vbCrLf & pStage.StartDate.ToShortDateString & " - " & pStage.EndDate.ToShortDateString
            Me.Height = 2 * sTPConst.RowHeight
        Else
            Me.Text = pStage.Name
        End If
        If pMakeHigh Then Me.Height = sTPConst.LabelHeight
    End Sub

End Class
