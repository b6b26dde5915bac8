' Models one proposed role (FTE) in a workstream: its name, its skillset and a per-stage record
' (sFTEStage) that holds a head count and tasks. The constructor creates one empty stage record
' per project stage. Load rebuilds the records from XML, then CheckFTEStage fills any empty slots
' with stages not yet covered. GetFTEStage finds a stage's record by reference and appends a new
' empty one when none exists, so the Hours, Cost and CostOH queries can add records just by being
' called. Apart from the task-share Hours overload, those queries sum count times stage
' DurationInHours over the stages the workstream has enabled, filtered by stage, skillset or
' skillset type, and round to two decimals; mWorkstream is not set in this class and must be
' assigned before any method reads it.
Imports System.Xml

Public Class sFTE
    Implements IComparable

    ''' <summary>
    ''' Owning collection; its mTPProject supplies the stage list used to size and fill mFTEStage in
    ''' the constructor and in Load.
    ''' </summary>
    Friend mFTEs As sFTEs

    ' an FTE may or may not be mapped to a Stage
    Friend mFTEStage() As sFTEStage
    Friend mName As String 'Proposed Role
    ''' <summary>
    ''' Not set by the constructor or Load; the enabled-stage checks and the project stage list used
    ''' by the query methods are reached through it.
    ''' </summary>
    Friend mWorkstream As sWorkstream
    Friend mSkillset As sSkillset

    Public mExportID As Double = -1 'needed for export tp transfer: workstream id (discarded), proposed role (discarded), skillset id


    ''' <summary>
    ''' GetHash returns this value, so IsDuplicate compares FTEs by it rather than by name or
    ''' skillset.
    ''' </summary>
    Friend mID As Integer 'a runtime ID

    ''' <summary>
    ''' Scans the workstream's FTEs in order and decides on the first one whose GetHash matches:
    ''' True if that match is another object, False if it is this one. With two FTEs sharing mID 5,
    ''' the result is True for whichever comes later in the list and False for the earlier one. No
    ''' match, or a missing or empty list, gives False.
    ''' </summary>
    Public Function IsDuplicate() As Boolean
        ' returns true if a duplicate of this FTE exists
        Dim vFTEs() As sFTE
        Dim vFTE As sFTE
        Dim vHash As String

        vFTEs = mWorkstream.GetFTEs()
        If vFTEs Is Nothing Then Return False
        If vFTEs.Length = 0 Then Return False

        vHash = GetHash()

        For Each vFTE In vFTEs
            If vFTE.GetHash = vHash Then
                If vFTE Is Me Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Builds a string such as "3_Lead_Java" for workstream ID 3, role "Lead" and skillset "Java";
    ''' mWorkstream and mSkillset must both be set.
    ''' </summary>
    Public Function GetString() As String
        Return sFTE.GetString(mWorkstream, mSkillset, mName)
    End Function

    Public Shared Function GetString(ByRef pWorkstream As sWorkstream, _
                                     ByRef pSkill As sSkillset, _
                                     ByRef pName As String) As String
        Return pWorkstream.ID & "_" & pName & "_" & pSkill.Name
    End Function
    ''' <summary>
    ''' Returns the runtime ID as a string, which is a different key from the
    ''' workstream/role/skillset string of GetString.
    ''' </summary>
    Public Function GetHash() As String
        Return mID
    End Function

    ''' <summary>
    ''' Creates one empty stage record per project stage, in the project's stage order; with zero
    ''' stages the array is empty rather than Nothing.
    ''' </summary>
    Public Sub New(ByRef pFTEs As sFTEs, ByVal pName As String, ByRef pSkillset As sSkillset)
        mFTEs = pFTEs
        mName = pName
        mSkillset = pSkillset

        ReDim mFTEStage(mFTEs.mTPProject.Stages.Stages.Length - 1)
        For i As Integer = 0 To mFTEStage.Length - 1
            mFTEStage(i) = New sFTEStage(Me, mFTEs.mTPProject.Stages.Stages(i), New sTasks)
        Next
    End Sub
    Public Sub Load(ByRef pNode As XmlElement)
        Dim vFTEStage As XmlElement
        Dim x As Integer
        Dim vTasks As sTasks
        Dim vNode As XmlNode

        ' Slots are sized by CountOrder and filled in XML order, so a slot's index follows the
        ' file, not the stage list; the array must have at least as many slots as there are
        ' recognised stage elements.
        ReDim mFTEStage(mFTEs.mTPProject.Stages.CountOrder - 1)
        x = 0
        If pNode.HasChildNodes Then
            For Each vFTEStage In pNode.ChildNodes
                ' An element whose StageID matches no project stage is skipped and does not use up
                ' a slot.
                If mFTEs.mTPProject.Stages.GetStageByID(vFTEStage.GetAttribute("StageID")) IsNot Nothing Then
                    vTasks = New sTasks
                    If vFTEStage.HasChildNodes Then
                        ' Only the first child node is read as the task list; a stage element with
                        ' no children keeps an empty sTasks.
                        For Each vNode In vFTEStage.ChildNodes
                            vTasks = sTasks.Load(vNode)
                            Exit For
                        Next
                    End If
                    mFTEStage(x) = New sFTEStage(Me, mFTEs.mTPProject.Stages.GetStageByID(vFTEStage.GetAttribute("StageID")), vTasks)
                    mFTEStage(x).mCount = vFTEStage.GetAttribute("Count")
                    x += 1
                End If
            Next
        End If
        ' Slots still Nothing, for stages absent from the XML, are filled here; this goes through
        ' mWorkstream, so it must be set before Load is called.
        CheckFTEStage()
    End Sub
    ''' <summary>
    ''' Does nothing unless at least one slot is Nothing. Then, for each project stage that no slot
    ''' references, it places a new empty record in the first free slot; stages beyond the free
    ''' slots stay unrecorded until GetFTEStage appends them. For example, with 4 slots, 3 filled
    ''' from XML and 2 stages missing, only the first missing stage in project order is added.
    ''' </summary>
    Public Sub CheckFTEStage()
        Dim sayMissing As Boolean = False
        Dim y As Boolean
        Dim x As Integer

        y = False
        If mFTEStage IsNot Nothing Then
            For Each ftestage As sFTEStage In mFTEStage
                If ftestage Is Nothing Then sayMissing = True
            Next
        End If
        If sayMissing Then
            ' we may have missing stages
            For Each stage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                ' check if it's present
                y = False
                For x = 0 To mFTEStage.Length - 1
                    If mFTEStage(x) IsNot Nothing Then
                        If mFTEStage(x).mStage Is stage Then
                            y = True
                            Exit For
                        End If
                    End If
                Next
                If Not y Then
                    ' stage not present, we add it
                    For x = 0 To mFTEStage.Length - 1
                        If mFTEStage(x) Is Nothing Then
                            ' add it
                            mFTEStage(x) = New sFTEStage(Me, stage, New sTasks)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Orders by skillset name and role name joined into one string, so "Java"+"Dev" sorts before
    ''' "Java"+"Lead". Any argument that is not an sFTE, including Nothing, raises
    ''' ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sFTE Then
            Dim vTheOtherFTE As sFTE = CType(obj, sFTE)
            Return (mSkillset.Name & mName).CompareTo(vTheOtherFTE.mSkillset.Name & vTheOtherFTE.mName)
        Else
            Throw New System.ArgumentException("object is not an FTE")
        End If
    End Function

    ''' <summary>
    ''' Matches on the stage object by reference. On a miss the array grows by one, because ReDim
    ''' Preserve takes the old length as the new upper bound, and the new empty record goes in the
    ''' last slot so later calls find it. Returns Nothing only when the array itself is Nothing.
    ''' </summary>
    Public Function GetFTEStage(ByRef pStage As sStage) As sFTEStage
        Dim vFTEStage As sFTEStage

        If mFTEStage IsNot Nothing Then
            For Each vFTEStage In mFTEStage
                If vFTEStage.mStage Is pStage Then
                    Return vFTEStage
                End If
            Next
            vFTEStage = New sFTEStage(Me, pStage, New sTasks)
            ReDim Preserve mFTEStage(mFTEStage.Length)
            mFTEStage(mFTEStage.Length - 1) = vFTEStage
            Return vFTEStage
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Stages the workstream has disabled contribute nothing even if they hold a count; a stage
    ''' with no record gains one through GetFTEStage.
    ''' </summary>
    Public Function SumCount() As Double
        ' a simple function to sum the total count per stage
        Dim vCount As Double

        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(vStage) Then
                vCount += GetFTEStage(vStage).mCount
            End If
        Next
        Return vCount
    End Function

    ''' <summary>
    ''' The rate stays 0 when there is no skillset, so the result is 0. FormatNumber returns a
    ''' rounded string that is converted back to Double: a count of 0.5 on a 7.5-hour stage at rate
    ''' 10.01 gives 3.75 hours and 37.5375, returned as 37.54.
    ''' </summary>
    Public Function Cost() As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double

        If mSkillset IsNot Nothing Then
            vRate = mSkillset.RatePerHour
        End If
        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(vStage) Then
                vFTEStage = GetFTEStage(vStage)
                vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
            End If
        Next
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Same sum restricted to pStage; the loop still walks the project list, so a stage outside
    ''' that list, or a disabled one, yields 0.
    ''' </summary>
    Public Function Cost(ByRef pStage As sStage) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double

        vRate = mSkillset.RatePerHour
        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If vStage Is pStage Then
                If mWorkstream.StageEnabled(vStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            End If
        Next
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Returns 0 unless pSkillset is this FTE's own skillset object, compared by reference;
    ''' otherwise it behaves like Cost(pStage).
    ''' </summary>
    Public Function Cost(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double


        If pSkillset Is mSkillset Then
            vRate = mSkillset.RatePerHour
            For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If vStage Is pStage Then
                    If mWorkstream.StageEnabled(vStage) Then
                        vFTEStage = GetFTEStage(vStage)
                        vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                    End If
                End If
            Next
        End If
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Whole-FTE cost when pSkillset is this FTE's skillset, else 0, so a caller can total one
    ''' skillset's cost by calling this on every FTE.
    ''' </summary>
    Public Function Cost(ByRef pSkillset As sSkillset) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double

        ' NOTE: cost per skillset may not be precise due to rounding when collecting/averaging multiple FTE

        If pSkillset Is mSkillset Then
            vRate = mSkillset.RatePerHour
            For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Filters on the skillset's type, and mSkillset must be set because its mType is read first; a
    ''' pStage of Nothing counts all enabled stages.
    ''' </summary>
    Public Function Cost(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double

        ' NOTE: cost per skillset may not be precise due to rounding when collecting/averaging multiple FTE

        If pSSType Is mSkillset.mType Then
            vRate = mSkillset.RatePerHour
            For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) And (pStage Is Nothing Or pStage Is vStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Same hour sum as Cost() without the rate, rounded to two decimals through FormatNumber.
    ''' </summary>
    Public Function Hours() As Double
        Dim vFTEStage As sFTEStage
        Dim vHours As Double

        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(vStage) Then
                vFTEStage = GetFTEStage(vStage)
                vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
            End If
        Next
        Return FormatNumber(vHours, 2)
    End Function
    Public Function Hours(ByRef pStage As sStage) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours As Double

        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(vStage) And vStage Is pStage Then
                vFTEStage = GetFTEStage(vStage)
                vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
            End If
        Next
        Return FormatNumber(vHours, 2)
    End Function
    ''' <summary>
    ''' Returns 0 unless pSkillset is this FTE's skillset object; otherwise it gives the hours of
    ''' pStage if that stage is enabled.
    ''' </summary>
    Public Function Hours(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours As Double

        If mSkillset Is pSkillset Then
            For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) And vStage Is pStage Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        Return FormatNumber(vHours, 2)
    End Function
    ''' <summary>
    ''' Takes the stage's hours from Hours(pStage) and scales them by the task's mPercent, rounding
    ''' both times; 40 stage hours with an mPercent of 0.25 give 10. A disabled stage gives 0 here
    ''' as well.
    ''' </summary>
    Public Function Hours(ByRef pFTEStage As sFTEStage, ByRef pTask As sTask) As Double
        Dim vHours As Double

        vHours = Hours(pFTEStage.mStage)
        Return FormatNumber(pTask.mPercent * vHours, 2)
    End Function
    ''' <summary>
    ''' All enabled stages are counted when pSkillset is this FTE's skillset, otherwise the result
    ''' is 0.
    ''' </summary>
    Public Function Hours(ByRef pSkillset As sSkillset) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours As Double
        Dim vStage As sStage

        If mSkillset Is pSkillset Then
            For Each vStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        vStage = Nothing
        vFTEStage = Nothing
        Return FormatNumber(vHours, 2)
    End Function
    ''' <summary>
    ''' Matches on skillset type like the Cost overload with the same parameters; a pStage of
    ''' Nothing covers every enabled stage.
    ''' </summary>
    Public Function Hours(ByRef pSSType As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours As Double
        Dim vStage As sStage

        If mSkillset.mType Is pSSType Then
            For Each vStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) And (pStage Is Nothing Or pStage Is vStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        vStage = Nothing
        vFTEStage = Nothing
        Return FormatNumber(vHours, 2)
    End Function

    ''' <summary>
    ''' Uses RatePerHourOH instead of RatePerHour and, unlike Cost(), reads mSkillset without first
    ''' checking it for Nothing.
    ''' </summary>
    Public Function CostOH() As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double

        ' NOTE: operating cost per skillset may not be precise due to rounding when collecting/averaging multiple FTE

        vRate = mSkillset.RatePerHourOH
        For Each vStage As sStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(vStage) Then
                vFTEStage = GetFTEStage(vStage)
                vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
            End If
        Next
        Return FormatNumber(vHours * vRate, 2)
    End Function
    ''' <summary>
    ''' Returns 0 when pSkill is a different skillset object; with pStage Nothing all enabled stages
    ''' count, otherwise only pStage.
    ''' </summary>
    Public Function CostOH(ByRef pSkill As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        Dim vFTEStage As sFTEStage
        Dim vHours, vRate As Double
        Dim vStage As sStage

        ' NOTE: operating cost per skillset may not be precise due to rounding when collecting/averaging multiple FTE

        ' CHECK ON IMPLICATIONS ON THIS FUNCTION BEFORE RUNNING IT!
        If mSkillset Is pSkill Then
            vRate = mSkillset.RatePerHourOH
            For Each vStage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
                If mWorkstream.StageEnabled(vStage) And (pStage Is Nothing Or vStage Is pStage) Then
                    vFTEStage = GetFTEStage(vStage)
                    vHours += vFTEStage.mCount * vFTEStage.mStage.DurationInHours
                End If
            Next
        End If
        vStage = Nothing
        vFTEStage = Nothing
        Return FormatNumber(vHours * vRate, 2)
    End Function

End Class
