''' <summary>
''' Link label preset to a fixed size, font and colours from sTPConst.
''' </summary>
Public Class ciLabel
    Inherits System.Windows.Forms.LinkLabel


    Public Sub New()
        MyBase.New()

        With Me
            .Width = sTPConst.LabelWidth
            .Height = sTPConst.RowHeight
            .Font = sTPConst.FontLinkLabel
            .LinkColor = sTPConst.ColorLinkLinkColor
            ' Visited links keep the normal link colour.
            .VisitedLinkColor = sTPConst.ColorLinkLinkColor
            .BackColor = sTPConst.ColorLinkBackColor
            .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            ' AutoSize off keeps the preset width and height regardless of text.
            .AutoSize = False
        End With
    End Sub

End Class
