''' <summary>
''' Plain label with ciLabel's preset size, font, background and alignment, minus link colours.
''' </summary>
Public Class ciLabelTxt
    Inherits System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()

        With Me
            Width = sTPConst.LabelWidth
            Height = sTPConst.RowHeight
            Font = sTPConst.FontLinkLabel
            BackColor = sTPConst.ColorLinkBackColor
            TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            AutoSize = False
        End With
    End Sub

End Class
