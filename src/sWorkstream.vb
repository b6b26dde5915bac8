''' <summary>
''' Represents one workstream of a project and answers hours, cost, duration and FTE-equivalent
''' questions about it by filtering the project's shared FTE and work product lists down to entries
''' whose workstream ID equals this ID. Most totals branch on CalcBasis: on the FTE basis they come
''' from FTE records, otherwise from work product hours and costs. Whether a stage counts is decided
''' by StageEnabled, which looks up the per-workstream stage settings held by the project. Per-stage
''' model values live in mModelVar, grown on demand by copying mDefaultModelVar, and Save writes
''' attributes and model values into an XML element. The constructor needs a parent collection with
''' its project set, because nearly every method reaches the project through mWorkstreams.
''' </summary>
Public Class sWorkstream
  Implements IComparable, IExportType
  Private m_Name As String
  Private m_ID As Integer
  Private m_Enabled As Boolean
  Private m_Deleted As Boolean
  Private m_Stages As sStages
  Private m_GanttOrder As Integer
  ''' <summary>
  ''' Selects the data source for Cost, CostOH, Hours, Skillsets and FTEEquiv: FTE records when
  ''' equal to CalcBasis.FTE, work products for any other value.
  ''' </summary>
  Private m_CalcBasis As sTPConst.CalcBasis
  ''' <summary>
  ''' Default used until a saved or user-chosen colour is assigned.
  ''' </summary>
  Private m_Color As Color = Color.WhiteSmoke
  ''' <summary>
  ''' Back-reference to the owning collection; every lookup of stages, FTEs, work products and stage
  ''' settings goes through its mTPProject.
  ''' </summary>
  Friend mWorkstreams As sWorkstreams
  ''' <summary>
  ''' One model entry per stage, Nothing until the first Get call creates it; it grows one element
  ''' at a time with ReDim Preserve and entries are matched by stage ID.
  ''' </summary>
  Friend mModelVar() As sModelVar
  ''' <summary>
  ''' Template built in the constructor with no stage; copied into mModelVar whenever a stage has no
  ''' entry yet, and replaced by ApplyAllModelVar.
  ''' </summary>
  Friend mDefaultModelVar As sModelVar
  ''' <summary>
  ''' Starts at -1; nothing in this class changes it.
  ''' </summary>
  Public mExportID As Double = -1
  ''' <summary>
  ''' The hash is the ID as text, so two workstreams sharing an ID give the same hash.
  ''' </summary>
  Function GetHash() As String Implements IExportType.GetHash
    Return CStr(m_ID)
  End Function
  Public Property Color() As System.Drawing.Color
    Get
      Return m_Color
    End Get
    Set(ByVal Value As System.Drawing.Color)
      m_Color = Value
    End Set
  End Property
  Public Property GanttOrder() As Integer
    Get
      Return m_GanttOrder
    End Get
    Set(ByVal Value As Integer)
      m_GanttOrder = Value
    End Set
  End Property
  Public Property Name() As String
    Get
      Return m_Name
    End Get
    Set(ByVal Value As String)
      m_Name = Value
    End Set
  End Property
  Public Property ID() As Integer
    Get
      Return m_ID
    End Get
    Set(ByVal Value As Integer)
      m_ID = Value
    End Set
  End Property
  Public Property Enabled() As Boolean
    Get
      Return m_Enabled
    End Get
    Set(ByVal Value As Boolean)
      m_Enabled = Value
    End Set
  End Property
  Public Property Deleted() As Boolean
    Get
      Return m_Deleted
    End Get
    Set(ByVal Value As Boolean)
      m_Deleted = Value
    End Set
  End Property
  Public Property CalcBasis() As sTPConst.CalcBasis
    Get
      Return m_CalcBasis
    End Get
    Set(ByVal Value As sTPConst.CalcBasis)
      m_CalcBasis = Value
    End Set
  End Property
  ''' <summary>
  ''' Orders workstreams by GanttOrder so sorting an array of them gives Gantt order; equal orders
  ''' compare as 0. Any other argument, Nothing included, raises ArgumentException.
  ''' </summary>
  Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
    If TypeOf obj Is sWorkstream Then
      Dim temp As sWorkstream
      temp = CType(obj, sWorkstream)
      Return Me.GanttOrder.CompareTo(temp.GanttOrder)
    Else
      Throw New ArgumentException("object is not a Workstream")
    End If
  End Function
  ''' <summary>
  ''' pWorkstreams and its mTPProject must already exist, because the default model value is built
  ''' from them here; ID, GanttOrder and CalcBasis keep their zero defaults until set.
  ''' </summary>
  Public Sub New(ByVal vName As String, ByRef pWorkstreams As sWorkstreams)
    mWorkstreams = pWorkstreams
    Name = vName
    mDefaultModelVar = New sModelVar(Me, mWorkstreams.mTPProject, Nothing)
  End Sub
  ''' <summary>
  ''' Returns the per-workstream stage settings the project keeps for this ID; StageEnabled scans
  ''' this result.
  ''' </summary>
  Public Function WSStages() As sWSStage()
    WSStages = mWorkstreams.mTPProject.WSStages.GetWSStage(ID)
  End Function
  ''' <summary>
  ''' Asks the project for the settings of this workstream in every project stage; the returned
  ''' objects are not kept.
  ''' </summary>
  Public Sub MakeWSStages()
    Dim lWSStage As sWSStage
    Dim lStage As sStage
    For Each lStage In mWorkstreams.mTPProject.Stages.Stages
      lWSStage = mWorkstreams.mTPProject.WSStages.GetWSStage(ID, lStage.ID)
    Next
  End Sub
  ''' <summary>
  ''' The scratch array is sized with Length as its upper bound, one slot more than the list holds,
  ''' then trimmed to the matches. Example: 5 FTEs with 2 matching give a 6-slot array trimmed to
  ''' upper bound 1, two elements. With no match ReDim to -1 yields an empty array of Length 0,
  ''' which CanDelete relies on.
  ''' </summary>
  Public Function GetFTEs() As sFTE()
    Dim lIndex As Long = 0
    Dim lFTE As sFTE
    Dim lFTEArray(mWorkstreams.mTPProject.FTEs.mFTEs.Length) As sFTE
    'Collapse the array of all fte to those related to this workstream
    For Each lFTE In mWorkstreams.mTPProject.FTEs.mFTEs
      ' Matching is by ID, not by object identity, so a different sWorkstream object with the same
      ' ID also matches.
      If lFTE.mWorkstream.ID = ID Then
        lFTEArray(lIndex) = lFTE
        lIndex += 1
      End If
    Next
    ReDim Preserve lFTEArray(lIndex - 1)
    Return lFTEArray
  End Function
  ''' <summary>
  ''' On the FTE basis the stage's FTE count sum is returned; otherwise work product hours are
  ''' divided by the stage's duration in hours. Example: 400 hours in a stage of 200 hours gives
  ''' 2.00. The result is rounded to two decimals through FormatNumber.
  ''' </summary>
  Public Function FTEEquiv(ByRef pStage As sStage) As Double
    Dim lCount As Double
    If Me.CalcBasis = sTPConst.CalcBasis.FTE Then
      lCount = FTECountSum(pStage)
    Else
      pStage.DurationInHours()
      lCount = WorkProductCountHours(pStage) / pStage.DurationInHours()
    End If
    Return FormatNumber(lCount, 2)
  End Function
  ''' <summary>
  ''' Same split as the stage-only overload, restricted to one skillset; pStage is used directly in
  ''' both branches.
  ''' </summary>
  Public Function FTEEquiv(ByRef pSkillset As sSkillset, ByRef pStage As sStage) As Double
    Dim lCount As Double
    If pStage Is Nothing Then
      MsgBox("Stage is nothing")
    End If
    If Me.CalcBasis = sTPConst.CalcBasis.FTE Then

      lCount = FTECountSum(pSkillset, pStage)
    Else
      pStage.DurationInHours()
      lCount = WorkProductCountHours(pSkillset, pStage) / pStage.DurationInHours()
    End If
    Return FormatNumber(lCount, 2)
  End Function
  ''' <summary>
  ''' Same split, restricted to skillsets of the given type.
  ''' </summary>
  Public Function FTEEquiv(ByRef pSSType As sSSType, ByRef pStage As sStage) As Double
    Dim lCount As Double
    If Me.CalcBasis = sTPConst.CalcBasis.FTE Then
      lCount = FTECountSum(pStage, pSSType)
    Else
      pStage.DurationInHours()
      lCount = WorkProductCountHours(pSSType, pStage) / pStage.DurationInHours()
    End If
    Return FormatNumber(lCount, 2)
  End Function
  ''' <summary>
  ''' Stages are classified against the window: one covering it entirely sets both ends, one that
  ''' only overlaps the start sets the begin stage, one that only overlaps the end sets the end
  ''' stage. Each matching stage overwrites lSpan and the stage variables, so the last match in
  ''' project order decides.
  ''' </summary>
  Public Function FTEEquiv(ByRef pSkillset As sSkillset, ByVal dStart As Date, ByVal dEnd As Date, ByVal bDEPRECATED As Boolean) As Double
    'Returns the number of fte that are used on a workstream for the passed skillset between starttime and endtime.
    Dim lSpan As Boolean
    Dim lfte As Double = 0
    Dim dTemp1 As Double
    Dim dTemp2 As Double
    Dim loStageEnd As sStage = Nothing
    Dim loStageBegin As sStage = Nothing
    For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
      If lStage.StartDate <= dStart And lStage.EndDate >= dEnd Then
        lSpan = False
        loStageBegin = lStage
        loStageEnd = lStage
      ElseIf lStage.StartDate > dStart And lStage.EndDate < dEnd Then
        '1 week or less?
        MsgBox("One or more stage durations is shorter than a week, and will be dropped from the FTE equivalent calculations.")
      ElseIf lStage.StartDate <= dStart And lStage.EndDate > dStart Then
        lSpan = True
        loStageBegin = lStage
      ElseIf lStage.EndDate >= dEnd And lStage.StartDate < dEnd Then
        lSpan = True
        loStageEnd = lStage
      End If
    Next
    ' No span: the single covering or overlapping stage supplies the value, and 0 is returned when
    ' no stage touched the window.
    If Not lSpan Then
      If loStageBegin Is Nothing And loStageEnd Is Nothing Then
        lfte = 0
      ElseIf loStageBegin Is Nothing Then
        lfte = FTEEquiv(pSkillset, loStageEnd)
      Else
        lfte = FTEEquiv(pSkillset, loStageBegin)
      End If
    Else
      If loStageBegin IsNot Nothing Then dTemp1 = FTEEquiv(pSkillset, loStageBegin)
      If loStageEnd IsNot Nothing Then dTemp2 = FTEEquiv(pSkillset, loStageEnd)
      ' When the two stage values differ they are blended by days over a seven-day window.
      ' Example: begin stage ends 2 days after dStart with value 3 and end stage value 1 gives
      ' 2/7*3 + 5/7*1 = 11/7, returned as 1.57.
      If dTemp1 <> dTemp2 Then
        Dim lDateDiff As Long
        ' With no begin stage dTemp1 stays 0, and the day count runs from the end stage's start to
        ' dEnd instead.
        If loStageBegin Is Nothing Then
          lDateDiff = DateDiff(DateInterval.DayOfYear, loStageEnd.StartDate, dEnd)
          lfte = lDateDiff / 7 * dTemp2 + (7 - lDateDiff) / 7 * dTemp1
        Else
          lDateDiff = DateDiff(DateInterval.DayOfYear, dStart, loStageBegin.EndDate)
          lfte = lDateDiff / 7 * dTemp1 + (7 - lDateDiff) / 7 * dTemp2
        End If
      Else
        ' Equal values need no weighting, including the case where both stay 0.
        lfte = dTemp1
      End If
    End If
    Return FormatNumber(lfte, 2)
  End Function
  ''' <summary>
  ''' Walks exactly seven days from dStart, skips Saturdays and Sundays, adds the stage FTE value
  ''' for each weekday that falls in a stage and divides by 5. Example: 3 weekdays in a stage worth
  ''' 2.0 and 2 weekdays outside every stage give 6/5 = 1.20.
  ''' </summary>
  Public Function FTEEquiv(ByRef pSkillset As sSkillset, ByVal dStart As Date) As Double
    Dim dTemp As Date
    Dim lfte As Double = 0
    Dim lCount As Integer
    Dim lStage As sStage
    Dim lStageRes As sStage = Nothing
    lStage = Nothing
    dTemp = dStart
    lCount = 0
    Do
      If (dTemp.DayOfWeek <> DayOfWeek.Saturday) And (dTemp.DayOfWeek <> DayOfWeek.Sunday) Then
        ' lStage is passed ByRef and kept between days, so FindStage only rescans when the date
        ' leaves the current stage.
        FindStage(lStage, dTemp)
        If lStage IsNot Nothing Then
          lfte += FTEEquiv(pSkillset, lStage)
        End If
      End If
      dTemp = DateAdd(DateInterval.DayOfYear, 1, dTemp)
      lCount += 1
    Loop Until Not (lCount < 7)
    Return FormatNumber((lfte / 5), 2)
  End Function
  ''' <summary>
  ''' Keeps the caller's stage when it still covers dDate, with both ends inclusive; otherwise picks
  ''' the first project stage covering the date, or sets Nothing when none does.
  ''' </summary>
  Public Sub FindStage(ByRef oInStage As sStage, ByVal dDate As Date)

    If Not oInStage Is Nothing Then
      If oInStage.StartDate <= dDate And oInStage.EndDate >= dDate Then
        Exit Sub
      End If
    End If
    For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
      If lStage.StartDate <= dDate And lStage.EndDate >= dDate Then
        oInStage = lStage
        Exit Sub
      End If
    Next
    oInStage = Nothing
  End Sub
  ''' <summary>
  ''' Sums every stage count of every FTE on this workstream, skipping stages not enabled for it.
  ''' </summary>
  Public Function FTECountSum() As Double
    'This method will return the sum of the fte counts attached to a workstream.
    Dim lSum As Double = 0
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    For Each lFTE In lFTEArray
      For Each lFTEStage As sFTEStage In lFTE.mFTEStage
        If StageEnabled(lFTEStage.mStage) Then
          lSum += lFTEStage.mCount
        End If
      Next
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' Skillset and stage are matched by object identity; with pStage Nothing every enabled stage
  ''' counts.
  ''' </summary>
  Public Function FTECountSum(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
    'This method will return the sum of the fte counts attached to a workstream for the passed skillset and stage
    'It does not account for skillset FTE Mitigation
    Dim lSum As Double = 0
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    For Each lFTE In lFTEArray
      If lFTE.mSkillset Is pSkillset Then
        For Each lFTEStage As sFTEStage In lFTE.mFTEStage
          ' VB Or evaluates both sides, which is harmless here because comparing with Is never
          ' dereferences pStage.
          If StageEnabled(lFTEStage.mStage) And (pStage Is Nothing Or lFTEStage.mStage Is pStage) Then
            lSum += lFTEStage.mCount
          End If
        Next
      End If
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' Filters on the skillset's type object and on the exact stage object, and still skips stages
  ''' not enabled for this workstream.
  ''' </summary>
  Public Function FTECountSum(ByRef pStage As sStage, ByRef pSSType As sSSType) As Double
    'This method will return the sum of the fte counts attached to a workstream for the passed stage and sstype
    Dim lSum As Double = 0
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    For Each lFTE In lFTEArray
      If lFTE.mSkillset.mType Is pSSType Then
        For Each lFTEStage As sFTEStage In lFTE.mFTEStage
          If StageEnabled(lFTEStage.mStage) And lFTEStage.mStage Is pStage Then
            lSum += lFTEStage.mCount
          End If
        Next
      End If
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' The enabled check is made once up front; stages are then matched by ID, not by object
  ''' identity.
  ''' </summary>
  Public Function FTECountSum(ByRef pStage As sStage) As Double
    If Not StageEnabled(pStage) Then Return 0
    Dim lSum As Double = 0
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    For Each lFTE In lFTEArray
      For Each lFTEStage As sFTEStage In lFTE.mFTEStage
        If lFTEStage.mStage.ID = pStage.ID Then
          lSum += lFTEStage.mCount
        End If
      Next
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' Called inside many loops, and each call fetches the stage settings from the project again.
  ''' When no setting matches, the function ends without a Return and so yields False.
  ''' </summary>
  Public Function StageEnabled(ByRef pStage As sStage) As Boolean
    'poorly named (not StageWSEnabled) workaround for workstages setup
    For Each lWSStage As sWSStage In WSStages()
      If lWSStage.mStage.ID = pStage.ID Then
        Return lWSStage.Enabled
      End If
    Next
    'If not stageconfig found (set stages doesn't reset stage config), return false
  End Function
  ''' <summary>
  ''' Same collapse-and-trim pattern as GetFTEs, giving an empty array when no work product matches.
  ''' </summary>
  Public Function GetWorkProducts() As sWorkProduct()
    Dim lIndex As Long = 0
    Dim lWP As sWorkProduct
    Dim lWPArray(mWorkstreams.mTPProject.WorkProducts.mWorkProducts.Length) As sWorkProduct
    'Collapse the array of all workproducts to those related to this workstream
    For Each lWP In mWorkstreams.mTPProject.WorkProducts.mWorkProducts
      If lWP.mWorkstream.ID = ID Then
        lWPArray(lIndex) = lWP
        lIndex += 1
      End If
    Next
    ReDim Preserve lWPArray(lIndex - 1)
    Return lWPArray
  End Function
  ''' <summary>
  ''' Returns 0 for a stage not enabled for this workstream; otherwise sums the hours of every work
  ''' product stage whose stage ID matches.
  ''' </summary>
  Public Function WorkProductCountHours(ByRef pStage As sStage) As Double
    If Not StageEnabled(pStage) Then Return 0
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    For Each lWP In lWPArray
      For Each lWPStage As sWorkProductStage In lWP.mWPStage
        If lWPStage.mStage.ID = pStage.ID Then
          lSum += lWPStage.Hours
        End If
      Next
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' The enabled check runs only when a stage is given; with pStage Nothing hours from every stage
  ''' are summed with no enabled check, and the skillset filter is applied inside Hours.
  ''' </summary>
  Public Function WorkProductCountHours(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
    If Not pStage Is Nothing Then
      If Not StageEnabled(pStage) Then Return 0
    End If
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    For Each lWP In lWPArray
      For Each lWPStage As sWorkProductStage In lWP.mWPStage
        If (pStage Is Nothing) Or lWPStage.mStage Is pStage Then
          lSum += lWPStage.Hours(pSkillset)
        End If
      Next
    Next

    Return lSum
  End Function
  ''' <summary>
  ''' Same rules as the skillset overload, with the skillset-type filter applied by Hours.
  ''' </summary>
  Public Function WorkProductCountHours(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
    If Not pStage Is Nothing Then
      If Not StageEnabled(pStage) Then Return 0
    End If
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    Dim lWPStage As sWorkProductStage
    For Each lWP In lWPArray
      For Each lWPStage In lWP.mWPStage
        If (pStage Is Nothing) Or lWPStage.mStage Is pStage Then
          lSum += lWPStage.Hours(pSSType)
        End If
      Next
    Next
    lWPArray = Nothing
    lWP = Nothing
    lWPStage = Nothing
    Return lSum
  End Function
  ''' <summary>
  ''' Sums hours over all work products, skipping those with no stage array and stages not enabled
  ''' for this workstream.
  ''' </summary>
  Public Function WorkProductCountHours() As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    For Each lWP In lWPArray
      '10/30 Fixed error where null workproductstages are causing exception on stages
      ' with workproduct but no workproductstages
      If Not lWP.mWPStage Is Nothing Then
        For Each lWPStage As sWorkProductStage In lWP.mWPStage
          If StageEnabled(lWPStage.mStage) Then lSum += lWPStage.Hours
        Next
      End If
    Next
    Return lSum
  End Function
  ''' <summary>
  ''' Rebinds every model entry to the project's current stage collection; does nothing while no
  ''' entries exist.
  ''' </summary>
  Public Sub SetStages()
    If Not mModelVar Is Nothing Then
      For Each lModelVar As sModelVar In mModelVar
        lModelVar.SetStage(mWorkstreams.mTPProject.Stages)
      Next
    End If
  End Sub
  ''' <summary>
  ''' Returns the day value from the entry for pStage, matched by ID. When none exists a copy of the
  ''' default for that stage is appended, so later calls find it. Example: 2 entries are ReDimmed to
  ''' upper bound 2, and the new copy goes into index 2.
  ''' </summary>
  Public Function GetModelVarDay(ByRef pStage As sStage, _
                  ByVal pActivity As sWorkProducts.Activity, _
                  ByVal pComplexity As sWorkProducts.Complexity) As Double
    Dim lModelVar As sModelVar
    If Not mModelVar Is Nothing Then
      For Each lModelVar In mModelVar
        If lModelVar.mStage.ID = pStage.ID Then
          'Assume USDaysinMonth
          Return lModelVar.GetModelVarDay(pActivity, pComplexity)
        End If
      Next
      ReDim Preserve mModelVar(mModelVar.Length)
      lModelVar = sModelVar.Copy(mDefaultModelVar, pStage)
      mModelVar(mModelVar.Length - 1) = lModelVar
      Return lModelVar.GetModelVarDay(pActivity, pComplexity)
    Else
      ' First use: the array is created with one element holding a copy of the default for this
      ' stage.
      ReDim mModelVar(0)
      lModelVar = sModelVar.Copy(mDefaultModelVar, pStage)
      mModelVar(0) = lModelVar
      Return lModelVar.GetModelVarDay(pActivity, pComplexity)
    End If

  End Function
  ''' <summary>
  ''' Works like GetModelVarDay but returns an hourly Decimal.
  ''' </summary>
  Public Function GetModelVarHour(ByRef pStage As sStage, _
                  ByVal pActivity As sWorkProducts.Activity, _
                  ByVal pComplexity As sWorkProducts.Complexity) As Decimal
    Dim lModelVar As sModelVar
    If Not mModelVar Is Nothing Then
      For Each lModelVar In mModelVar
        ' An entry with no stage ends the search with 0 before any later entry is checked and
        ' before any entry is added.
        If lModelVar.mStage Is Nothing Then Return 0
        If lModelVar.mStage.ID = pStage.ID Then
          Return lModelVar.GetModelVarHour(pActivity, pComplexity)
        End If
      Next
      ReDim Preserve mModelVar(mModelVar.Length)
      lModelVar = sModelVar.Copy(mDefaultModelVar, pStage)
      mModelVar(mModelVar.Length - 1) = lModelVar
      Return lModelVar.GetModelVarHour(pActivity, pComplexity)
    Else
      ReDim mModelVar(0)
      lModelVar = sModelVar.Copy(mDefaultModelVar, pStage)
      mModelVar(0) = lModelVar
      Return lModelVar.GetModelVarHour(pActivity, pComplexity)
    End If
  End Function
  ''' <summary>
  ''' Updates the entry matching pStage by ID. The loop expects mModelVar to be allocated already,
  ''' as the Get methods do on first use.
  ''' </summary>
  Public Sub SetModelVarDay(ByRef pStage As sStage, _
                  ByVal pActivity As sWorkProducts.Activity, _
                  ByVal pComplexity As sWorkProducts.Complexity, _
                  ByVal pValue As Decimal)
    Dim lModelVar As sModelVar
    For Each lModelVar In mModelVar
      If lModelVar.mStage.ID = pStage.ID Then
        lModelVar.SetModelVar(pActivity, pComplexity, pValue)
        Exit Sub
      End If
    Next
    'Otherwise, add a new modelvar for this stage and the default skillset
    ReDim Preserve mModelVar(mModelVar.Length)
    ' A new entry here is constructed from this workstream and the stage rather than copied from
    ' mDefaultModelVar, unlike the Get paths.
    lModelVar = New sModelVar(Me, pStage)
    mModelVar(mModelVar.Length - 1) = lModelVar
    lModelVar.SetModelVar(pActivity, pComplexity, pValue)
  End Sub
  ''' <summary>
  ''' Appends one Workstream element under oElement and always returns True.
  ''' </summary>
  Public Function Save(ByRef oXML As System.Xml.XmlDocument, ByRef oElement As System.Xml.XmlElement) As Boolean
    Dim lWorkstreamElement As System.Xml.XmlElement
    Dim lElement, lModelVarElement As System.Xml.XmlElement
    Dim lModelVar As sModelVar
    lWorkstreamElement = oXML.CreateElement("Workstream")
    With lWorkstreamElement
      .SetAttribute("Name", Name)
      .SetAttribute("ID", ID)
      .SetAttribute("Order", GanttOrder)
      .SetAttribute("Enabled", Enabled)
      .SetAttribute("CalcBasis", CalcBasis)
      ' Colour is stored as the signed ARGB integer in text form.
      .SetAttribute("Color", Color.ToArgb.ToString)
    End With
    ' The DefaultModelVar element is appended even when there is no default, leaving it empty.
    Dim lDefaultModelVarElement As Xml.XmlElement = oXML.CreateElement("DefaultModelVar")
    If Not mDefaultModelVar Is Nothing Then
      mDefaultModelVar.Save(oXML, lDefaultModelVarElement)
    End If
    lWorkstreamElement.AppendChild(lDefaultModelVarElement)
    ' Every stage entry is written under a single ModelVars container element.
    lModelVarElement = oXML.CreateElement("ModelVars")
    If Not mModelVar Is Nothing Then
      For Each lModelVar In mModelVar
        lModelVar.Save(oXML, lModelVarElement)
      Next
    End If
    lWorkstreamElement.AppendChild(lModelVarElement)
    lElement = oElement.AppendChild(lWorkstreamElement)
    Return True
  End Function
  ''' <summary>
  ''' Does nothing unless pStage already has an entry; when several share its stage ID the last one
  ''' is used.
  ''' </summary>
  Public Sub ApplyAllModelVar(ByRef pStage As sStage)
    'make the model from the existing stage the default, or in its absence create a new default
    'during multiple stage creation, the sets will be copied from other stages, with ids altered
    'The import (ImportCydetecPlanner) will also create multiple copies of the stage, but the hours will be different.
    Dim lModelVar As sModelVar = Nothing
    Dim lTemp As sModelVar = Nothing
    If Not mModelVar Is Nothing Then
      For Each lModelVar In mModelVar
        If lModelVar.mStage.ID = pStage.ID Then
          lTemp = lModelVar
        End If
      Next
      If Not lTemp Is Nothing Then
        For Each lModelVar In mModelVar
          ' Each other entry is replaced by a copy of the chosen one bound to its own stage;
          ' Array.IndexOf supplies the slot because For Each gives no index.
          If lModelVar.mStage.ID <> pStage.ID Then
            mModelVar(Array.IndexOf(mModelVar, lModelVar)) = sModelVar.Copy(lTemp, lModelVar.mStage)
          End If
        Next
        ' The default also becomes a stage-less copy, so stages added later inherit the same
        ' values.
        mDefaultModelVar = sModelVar.Copy(lTemp, Nothing)
      End If
    End If
  End Sub
  ''' <summary>
  ''' Sums Cost over this workstream's work products, rounded to two decimals; the other
  ''' WorkProductCost and FTECost overloads follow this pattern with their own filter arguments.
  ''' </summary>
  Public Function WorkProductCost() As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.Cost()
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Same sum, using CostOH of each work product.
  ''' </summary>
  Public Function WorkProductCostOH() As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.CostOH()
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' The skillset and optional stage are passed through to each work product's CostOH.
  ''' </summary>
  Public Function WorkProductCostOH(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.CostOH(pSkillset, pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))

  End Function
  ''' <summary>
  ''' True only when no FTE and no work product carries this workstream's ID, which relies on the
  ''' empty arrays returned by GetFTEs and GetWorkProducts.
  ''' </summary>
  Public Function CanDelete() As Boolean
    If GetFTEs().Length = 0 And GetWorkProducts.Length = 0 Then
      Return True
    Else
      Return False
    End If
  End Function
  ''' <summary>
  ''' Picks the FTE or work product total according to the calculation basis; rounding again to two
  ''' decimals leaves the already rounded value unchanged.
  ''' </summary>
  Public Function Cost() As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECost(), 2)
    Else
      Return FormatNumber(WorkProductCost(), 2)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch for the cost figures that include overhead.
  ''' </summary>
  Public Function CostOH() As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECostOH(), 2)
    Else
      Return FormatNumber(WorkProductCostOH(), 2)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch, with skillset and optional stage passed through.
  ''' </summary>
  Public Function CostOH(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECostOH(pSkillset, pStage), 2)
    Else
      Return FormatNumber(WorkProductCostOH(pSkillset, pStage), 2)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch, limited to one stage.
  ''' </summary>
  Public Function Cost(ByRef pStage As sStage) As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECost(pStage), 2)
    Else
      Return FormatNumber(WorkProductCost(pStage), 2)
    End If
  End Function
  ''' <summary>
  ''' Sums Cost over this workstream's FTE records, rounded to two decimals.
  ''' </summary>
  Public Function FTECost() As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.Cost()
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Sums CostOH over this workstream's FTE records.
  ''' </summary>
  Public Function FTECostOH() As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.CostOH()
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' The skillset and optional stage are passed through to each FTE's CostOH.
  ''' </summary>
  Public Function FTECostOH(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.CostOH(pSkillset, pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Each work product works out its own cost for the given stage.
  ''' </summary>
  Public Function WorkProductCost(ByRef pStage As sStage) As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.Cost(pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Stage and skillset are passed through to each work product's Cost.
  ''' </summary>
  Public Function WorkProductCost(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.Cost(pStage, pSkillset)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Each work product works out its own cost for the given skillset.
  ''' </summary>
  Public Function WorkProductCost(ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.Cost(pSkillset)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Skillset type and optional stage are passed through to each work product's Cost.
  ''' </summary>
  Public Function WorkProductCost(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
    Dim lSum As Double
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        lSum += lWP.Cost(pSSType, pStage)
      Next
    End If
    lWPArray = Nothing
    lWP = Nothing
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Each FTE works out its own cost for the given stage.
  ''' </summary>
  Public Function FTECost(ByRef pStage As sStage) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.Cost(pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Stage and skillset are passed through to each FTE's Cost.
  ''' </summary>
  Public Function FTECost(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.Cost(pStage, pSkillset)
      Next
    End If
    Return (FormatNumber(lSum, 2))

  End Function
  ''' <summary>
  ''' Each FTE works out its own cost for the given skillset.
  ''' </summary>
  Public Function FTECost(ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.Cost(pSkillset)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Skillset type and optional stage are passed through to each FTE's Cost.
  ''' </summary>
  Public Function FTECost(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        lSum += lFTE.Cost(pSSType, pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function

  ''' <summary>
  ''' Adds the Duration of every project stage enabled for this workstream.
  ''' </summary>
  Public Function DurationInWeeks() As Double
    Dim lDuration As Double
    If mWorkstreams.mTPProject.Stages.Stages IsNot Nothing Then
      For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
        If StageEnabled(lStage) Then
          lDuration += lStage.Duration
        End If
      Next
    End If
    Return (FormatNumber(lDuration, 2))
  End Function
  ''' <summary>
  ''' A stage counts only when pSkill, compared by identity, is among the collection's skillsets for
  ''' that stage; Exit For makes each stage add its duration once.
  ''' </summary>
  Public Function DurationInWeeks(ByRef pSkill As sSkillset) As Double
    Dim lDuration As Double
    If mWorkstreams.mTPProject.Stages.Stages IsNot Nothing Then
      For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
        If StageEnabled(lStage) Then
          Dim lSkillsets() As sSkillset = mWorkstreams.Skillsets(lStage)
          For Each lSkillset As sSkillset In lSkillsets
            If lSkillset Is pSkill Then
              lDuration += lStage.Duration
              Exit For
            End If
          Next
        End If
      Next
    End If
    Return (FormatNumber(lDuration, 2))
  End Function
  ''' <summary>
  ''' Only pStage itself can contribute, so the result is either its Duration or 0.
  ''' </summary>
  Public Function DurationInWeeks(ByRef pStage As sStage, ByRef pSkill As sSkillset) As Double
    Dim lDuration As Double
    If mWorkstreams.mTPProject.Stages.Stages IsNot Nothing Then
      For Each lStage As sStage In mWorkstreams.mTPProject.Stages.Stages
        If StageEnabled(lStage) And pStage Is lStage Then
          Dim lSkillsets() As sSkillset = mWorkstreams.Skillsets(lStage)
          If Not lSkillsets Is Nothing Then
            For Each lSkillset As sSkillset In lSkillsets
              If lSkillset Is pSkill Then
                lDuration += lStage.Duration
                Exit For
              End If
            Next
          End If
        End If
      Next
    End If
    Return (FormatNumber(lDuration, 2))
  End Function
  ''' <summary>
  ''' Total hours from FTE records on the FTE basis, otherwise from work products.
  ''' </summary>
  Public Function Hours() As Double
    Dim lSum As Double
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      Dim lFTE As sFTE
      Dim lFTEArray() As sFTE = GetFTEs()
      For Each lFTE In lFTEArray
        lSum += lFTE.Hours()
      Next
    Else
      Dim lWP As sWorkProduct
      Dim lWPArray() As sWorkProduct = GetWorkProducts()
      For Each lWP In lWPArray
        lSum += lWP.Hours()
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Same basis split, with each record filtering by stage.
  ''' </summary>
  Public Function Hours(ByRef pStage As sStage) As Double
    Dim lSum As Double
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      Dim lFTE As sFTE
      Dim lFTEArray() As sFTE = GetFTEs()
      For Each lFTE In lFTEArray
        lSum += lFTE.Hours(pStage)
      Next
    Else
      Dim lWP As sWorkProduct
      Dim lWPArray() As sWorkProduct = GetWorkProducts()
      For Each lWP In lWPArray
        lSum += lWP.Hours(pStage)
      Next
    End If
    Return (FormatNumber(lSum, 2))

  End Function
  ''' <summary>
  ''' Same basis split, with each record filtering by stage and skillset.
  ''' </summary>
  Public Function Hours(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      Dim lFTE As sFTE
      Dim lFTEArray() As sFTE = GetFTEs()
      For Each lFTE In lFTEArray
        lSum += lFTE.Hours(pStage, pSkillset)
      Next
    Else
      Dim lWP As sWorkProduct
      Dim lWPArray() As sWorkProduct = GetWorkProducts()
      For Each lWP In lWPArray
        lSum += lWP.Hours(pStage, pSkillset)
      Next
    End If
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Same basis split, with each record filtering by skillset.
  ''' </summary>
  Public Function Hours(ByRef pSkillset As sSkillset) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      lFTEArray = GetFTEs()
      For Each lFTE In lFTEArray
        lSum += lFTE.Hours(pSkillset)
      Next
    Else
      lWPArray = GetWorkProducts()
      For Each lWP In lWPArray
        lSum += lWP.Hours(pSkillset)
      Next
    End If
    lWP = Nothing
    lFTE = Nothing
    lFTEArray = Nothing
    lWPArray = Nothing
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Same basis split, with each record filtering by skillset type and optional stage.
  ''' </summary>
  Public Function Hours(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
    Dim lSum As Double
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      lFTEArray = GetFTEs()
      For Each lFTE In lFTEArray
        lSum += lFTE.Hours(pSSType, pStage)
      Next
    Else
      lWPArray = GetWorkProducts()
      For Each lWP In lWPArray
        lSum += lWP.Hours(pSSType, pStage)
      Next
    End If
    lWP = Nothing
    lFTE = Nothing
    lFTEArray = Nothing
    lWPArray = Nothing
    Return (FormatNumber(lSum, 2))
  End Function
  ''' <summary>
  ''' Skillsets come from the FTE list on the FTE basis and from the work product list otherwise.
  ''' </summary>
  Public Function Skillsets() As sSkillset()
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      Return mWorkstreams.mTPProject.FTEs.Skillsets(Me)
    Else
      Return mWorkstreams.mTPProject.WorkProducts.Skillsets(Me)
    End If
  End Function
  ''' <summary>
  ''' Same source switch, limited to one stage.
  ''' </summary>
  Public Function Skillsets(ByRef pStage As sStage) As sSkillset()
    If CalcBasis = sTPConst.CalcBasis.FTE Then
      Return mWorkstreams.mTPProject.FTEs.Skillsets(Me, pStage)
    Else
      Return mWorkstreams.mTPProject.WorkProducts.Skillsets(Me, pStage)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch as Cost, limited to a stage and skillset.
  ''' </summary>
  Public Function Cost(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECost(pStage, pSkillset), 2)
    Else
      Return FormatNumber(WorkProductCost(pStage, pSkillset), 2)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch as Cost, limited to one skillset.
  ''' </summary>
  Public Function Cost(ByRef pSkillset As sSkillset) As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECost(pSkillset), 2)
    Else
      Return FormatNumber(WorkProductCost(pSkillset), 2)
    End If
  End Function
  ''' <summary>
  ''' Same basis switch as Cost, limited to a skillset type and optional stage.
  ''' </summary>
  Public Function Cost(ByRef pSSStype As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
    If m_CalcBasis = sTPConst.CalcBasis.FTE Then
      Return FormatNumber(FTECost(pSSStype, pStage), 2)
    Else
      Return FormatNumber(WorkProductCost(pSSStype, pStage), 2)
    End If
  End Function
  ''' <summary>
  ''' The matching work products are gathered into an array before any is deleted, so deleting from
  ''' the project list does not disturb the loop.
  ''' </summary>
  Public Sub DeleteWorkProducts()
    Dim lWP As sWorkProduct
    Dim lWPArray() As sWorkProduct = GetWorkProducts()
    If lWPArray IsNot Nothing Then
      For Each lWP In lWPArray
        mWorkstreams.mTPProject.WorkProducts.Delete(lWP)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Same gather-then-delete order for FTE records.
  ''' </summary>
  Public Sub DeleteFTEs()
    Dim lFTE As sFTE
    Dim lFTEArray() As sFTE = GetFTEs()
    If lFTEArray IsNot Nothing Then
      For Each lFTE In lFTEArray
        mWorkstreams.mTPProject.FTEs.Delete(lFTE)
      Next
    End If
  End Sub
  Public Function AddWorkProduct(ByVal pName As String, _
      ByVal pActivity As sWorkProducts.Activity, _
      ByVal pComplexity As sWorkProducts.Complexity, _
      ByVal pDefaultSkillSet As sSkillset, _
      ByVal pExtras As String()) As sWorkProduct
    'Try and create a new workproduct with the passed data
    Dim lWP As sWorkProduct
    ' Arguments go to NewWorkProduct with complexity ahead of activity, and its result is returned
    ' unchanged.
    lWP = mWorkstreams.mTPProject.WorkProducts.NewWorkProduct(Me, pName, pComplexity, pActivity, pDefaultSkillSet)
    Return lWP
  End Function

End Class
