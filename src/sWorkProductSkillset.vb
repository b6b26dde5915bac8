''' <summary>
''' Pairs a skillset with a percentage inside a work product stage. CompareTo orders entries by
''' skillset name, so Array.Sort on them puts them in name order. Comparing with an object of any
''' other type throws ArgumentException.
''' </summary>
Public Class sWorkProductSkillset
    Implements IComparable
    Friend mSkillset As sSkillset

    Friend mPercent As Double

    Sub New()
        mSkillset = Nothing
        mPercent = 0
    End Sub

    Sub New(ByRef pSkillset As sSkillset, ByVal pPercent As Double)
        mSkillset = pSkillset
        mPercent = pPercent
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is sWorkProductSkillset Then
            Dim oStage As sWorkProductSkillset = CType(obj, sWorkProductSkillset)
            Return Me.mSkillset.Name.CompareTo(oStage.mSkillset.Name)
        End If
        Throw New ArgumentException("Object is not a work product skill set.")
    End Function
End Class
