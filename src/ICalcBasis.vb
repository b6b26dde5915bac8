''' <summary>
''' Contract for a costing basis: type labels, hour, week and FTE equivalents, and a cost computed
''' for a skill set.
''' </summary>
Public Interface ICalcBasis
    Property Type() As String
    Property TypeName() As String
    Property HourEquiv() As Double
    Property WeekEquiv() As Double
    Property FTEEquiv() As Double
    Function Cost(ByVal SkillSet As sSkillset) As Double
End Interface
