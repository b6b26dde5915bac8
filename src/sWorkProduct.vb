''' <summary>
''' Models one work product in a project. It keeps one sWorkProductStage entry per project stage and
''' rolls their hours and costs up into totals. The entries are built from the project's stage list
''' by the constructor, or rebuilt from XML by Load. Every total goes through GetWorkProductStage,
''' which appends a fresh entry for any stage it cannot find. Each Cost, CostOH and Hours overload
''' walks the project's stages in order, skips stages the owning workstream has disabled, and sums
''' the per-stage figures, optionally narrowed to one stage, skillset or sSSType. Totals and Load
''' dereference mWorkstream, so it must be assigned before they are called.
''' </summary>
Public Class sWorkProduct
    Implements IComparable
    Implements IExportType

    Friend mName As String
    Friend mWorkProducts As sWorkProducts
    ''' <summary>
    ''' Per-stage entries. The constructor fills them in project stage order, but Load keeps file
    ''' order and GetWorkProductStage appends at the end, so lookups go by stage ID rather than by
    ''' index.
    ''' </summary>
    Friend mWPStage() As sWorkProductStage
    Friend mWorkstream As sWorkstream
    Friend mActivity As sWorkProducts.Activity
    Friend mRating As sWorkProducts.Complexity
    Friend mDefaultSkillset As sSkillset
    Friend mID As Integer
    Friend mUseCustomHours As Boolean = False
    Friend mCustom1 As String
    Friend mCustom2 As String
    Friend mCustom3 As String
    Private mHash As String

    Public mExportID As Double = -1

    Function GetHash() As String Implements IExportType.GetHash
        ' The hash is the numeric ID as text, e.g. mID 42 gives "42", so two work products with
        ' the same ID hash alike.
        GetHash = CType(mID, String)
    End Function

    Function GetString() As String
        Return GetString(mWorkstream, mActivity, mRating, mName)
    End Function

    Shared Function GetString(ByRef pWorkstream As sWorkstream, ByVal pActivity As sWorkProducts.Activity, ByVal pComplexity As sWorkProducts.Complexity, ByRef pName As String) As String
        ' Joins the four parts with underscores, e.g. workstream ID 5, name "Design", activity 2
        ' and complexity 1 give "5_Design_2_1"; the enums contribute their integer values.
        Return pWorkstream.ID & "_" & pName & "_" & CInt(pActivity) & "_" & CInt(pComplexity)
    End Function

    Sub New(ByRef pWPs As sWorkProducts, ByVal pName As String, ByRef pDefaultSkillset As sSkillset)
        mWorkProducts = pWPs
        mName = pName
        mDefaultSkillset = pDefaultSkillset
        ' One entry per stage in the project's stage list, so index c here lines up with Stages(c)
        ' and each entry starts with the supplied default skillset.
        ReDim mWPStage(mWorkProducts.mTPProject.Stages.Stages.Length - 1)
        For c As Integer = 0 To mWPStage.Length - 1
            Dim wp As New sWorkProductStage(Me, mWorkProducts.mTPProject.Stages.Stages(c), pDefaultSkillset)
            mWPStage(c) = wp
        Next
    End Sub

    Sub UseCustomHours(ByVal pSet As Boolean)
        If pSet = True Then
            Dim wp As sWorkProductStage
            ' Each stage's custom hours are seeded from its current computed hours before the flag
            ' changes, so switching to custom hours starts from the same figures. Switching off
            ' leaves the stored values untouched.
            For Each wp In Me.mWPStage
                wp.mCustomHours = wp.Hours()
            Next
        End If
        mUseCustomHours = pSet

    End Sub


    Public Sub Load(ByRef pNode As System.Xml.XmlElement)
        ' Sized to the stage count up front. c counts the slots actually filled, because nodes
        ' whose StageID matches no stage are skipped without advancing it.
        ReDim Me.mWPStage(mWorkProducts.mTPProject.Stages.CountOrder - 1)
        Dim c As Integer = 0
        If pNode.HasChildNodes Then
            Dim n As System.Xml.XmlNode
            Dim DefaultSkillset As sSkillset

            For Each n In pNode.ChildNodes
                DefaultSkillset = mDefaultSkillset
                ' DirectCast raises InvalidCastException if a child node is not an element, such
                ' as a comment node.
                Dim enode As System.Xml.XmlElement = DirectCast(n, System.Xml.XmlElement)
                If mWorkProducts.mTPProject.Stages.GetStageByID(CInt(enode.GetAttribute("StageID"))) IsNot Nothing Then
                    Dim stage As sStage = mWorkProducts.mTPProject.Stages.GetStageByID(CInt(enode.GetAttribute("StageID")))

                    ' Any failure looking up the skillset is swallowed and the entry falls back to
                    ' mDefaultSkillset. That fallback is reset at the top of each iteration, so
                    ' one node's skillset never carries over to the next.
                    Try
                        Dim skillset As sSkillset = mWorkProducts.mTPProject.Skillsets.GetSkillsetByID(enode.GetAttribute("SkillsetID"))
                        If Not IsNothing(skillset) Then DefaultSkillset = skillset
                    Catch ex As Exception
                    End Try
                    Me.mWPStage(c) = New sWorkProductStage(Me, stage, DefaultSkillset)
                    Me.mWPStage(c).mSkillsets.Load(mWorkstream.mWorkstreams.mTPProject, enode)
                    stage = Nothing

                    ' A missing or empty CustomHours attribute is stored as -1. Otherwise the text
                    ' is converted with CDbl, which follows the current culture's number format.
                    If enode.GetAttribute("CustomHours") = "" Then
                        Me.mWPStage(c).mCustomHours = -1
                    Else
                        Me.mWPStage(c).mCustomHours = CDbl(enode.GetAttribute("CustomHours"))
                    End If

                    c += 1
                End If
            Next
            DefaultSkillset = Nothing
        End If
        ' Slots the file left unfilled are dropped, so GetWorkProductStage adds those stages.
        ReDim Preserve Me.mWPStage(c - 1)

    End Sub


    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' Orders by name only, using String.CompareTo. Nothing or any other type raises
        ' ArgumentException, since TypeOf is False for both.
        If TypeOf obj Is sWorkProduct Then
            Dim caster As sWorkProduct = CType(obj, sWorkProduct)
            Return mName.CompareTo(caster.mName)
        Else
            Throw New ArgumentException("object is not a Work Product")
        End If
    End Function

    Function Cost() As Double
        Dim stage As sStage
        Dim rc As Double
        ' Stages are walked in project order. GetWorkProductStage may append a missing entry to
        ' mWPStage while totalling, so a read can grow the array.
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                rc += GetWorkProductStage(stage).Cost
            End If
        Next
        Return rc
    End Function

    Function Cost(ByRef pStage As sStage) As Double
        Dim stage As sStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            ' The stage filter compares references with Is, while GetWorkProductStage matches by
            ' ID. pStage therefore counts only if it is the same object held in the project's
            ' stage list.
            If stage Is pStage AndAlso mWorkstream.StageEnabled(stage) Then
                rc += GetWorkProductStage(stage).Cost
            End If
        Next
        Return rc
    End Function

    Function Cost(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If stage Is pStage AndAlso mWorkstream.StageEnabled(stage) Then
                wp = GetWorkProductStage(stage)
                rc += wp.Cost(pSkillset)
            End If
        Next
        Return rc
    End Function


    Function Cost(ByRef pSkillset As sSkillset) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                wp = GetWorkProductStage(stage)
                rc += wp.Cost(pSkillset)
            End If
        Next
        stage = Nothing
        Return rc
    End Function


    Function Cost(ByRef pSStype As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                wp = GetWorkProductStage(stage)
                ' A Nothing pStage means every enabled stage. Or evaluates both sides, which does
                ' no harm here because neither side has side effects.
                If (pStage Is Nothing) Or (pStage Is stage) Then rc += wp.Cost(pSStype)
            End If
        Next
        stage = Nothing
        wp = Nothing
        Return rc
    End Function

    Function CostOH() As Double
        Dim stage As sStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                rc += GetWorkProductStage(stage).CostOH
            End If
        Next
        Return rc
    End Function


    Function CostOH(ByRef pSkillset As sSkillset, Optional ByRef pStage As sStage = Nothing) As Double
        Dim stage As sStage
        Dim rc As Double = 0
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            ' Same filter as the sSSType overload: an omitted pStage sums every enabled stage,
            ' otherwise only the matching one.
            If mWorkstream.StageEnabled(stage) And ((pStage Is Nothing) Or (pStage Is stage)) Then
                Dim wp As sWorkProductStage = GetWorkProductStage(stage)
                rc += wp.CostOH(pSkillset)
            End If
        Next
        Return rc
    End Function


    Function Hours() As Double
        Dim stage As sStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                rc += GetWorkProductStage(stage).Hours
            End If
        Next
        Return rc
    End Function

    Function Hours(ByRef pStage As sStage) As Double
        Dim stage As sStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            ' Narrowing to one stage still loops over all stages, so a stage disabled for the
            ' workstream yields 0 even when pStage is given.
            If mWorkstream.StageEnabled(stage) And (pStage Is stage) Then
                rc += GetWorkProductStage(stage).Hours
            End If
        Next
        Return rc
    End Function

    Function Hours(ByRef pStage As sStage, ByRef pSkillset As sSkillset) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) And (pStage Is stage) Then
                wp = GetWorkProductStage(stage)
                rc += wp.Hours(pSkillset)
            End If
        Next
        Return rc
    End Function


    Function Hours(ByRef pSStype As sSSType, Optional ByRef pStage As sStage = Nothing) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) And ((pStage Is Nothing) Or (pStage Is stage)) Then
                wp = GetWorkProductStage(stage)
                rc += wp.Hours(pSStype)
            End If
        Next
        stage = Nothing
        wp = Nothing
        Return rc
    End Function


    Function Hours(ByRef pSkillset As sSkillset) As Double
        Dim stage As sStage
        Dim wp As sWorkProductStage
        Dim rc As Double
        For Each stage In mWorkstream.mWorkstreams.mTPProject.Stages.Stages
            If mWorkstream.StageEnabled(stage) Then
                wp = GetWorkProductStage(stage)
                ' Only this overload checks Has first, so stages without the skillset are skipped
                ' rather than passed to wp.Hours.
                If wp.Has(pSkillset) Then
                    rc += wp.Hours(pSkillset)
                End If
            End If
        Next
        Return rc
    End Function


    Function GetWorkProductStage(ByRef pStage As sStage) As sWorkProductStage
        ' The local shadows the field of the same name, so the array itself is reached through
        ' Me.mWPStage.
        Dim mWPStage As sWorkProductStage
        For Each mWPStage In Me.mWPStage
            ' Matches on stage ID, not reference, so an equal-ID stage object from elsewhere still
            ' finds its entry.
            If mWPStage.mStage.ID = pStage.ID Then
                Return mWPStage
            End If
        Next
        ' With no entry for this stage, the array grows by one, e.g. length 3 becomes 4. A new
        ' entry with the default skillset goes at index 3, so callers never receive Nothing.
        ReDim Preserve Me.mWPStage(Me.mWPStage.Length)
        mWPStage = New sWorkProductStage(Me, pStage, mDefaultSkillset)
        Me.mWPStage(Me.mWPStage.Length - 1) = mWPStage
        Return mWPStage
    End Function

    Function ActivityName() As String
        Return mWorkProducts.ActivityName(Me.mActivity)
    End Function

    Function RatingName() As String
        Return mWorkProducts.RatingName(Me.mRating)
    End Function

End Class
