' Holds a project's work products and turns them into totals, skillset lists and per-stage
' staffing figures, counting only work products whose workstream uses the work-product calculation
' basis. Save writes a WorkProducts element carrying the next ID and three custom column names,
' with one WorkProduct child per item and a WorkProductStage child per stage. Both Load overloads
' read that shape back and resolve skillset and workstream IDs through the owning project, so
' those collections must already be loaded. mNextID feeds NewWorkProduct so each new item gets a
' fresh ID, and blank custom names fall back to their defaults.
Option Explicit On 
Option Strict On
Imports System.Xml

Public Class sWorkProducts
    ''' <summary>
    ''' Owning project; its Skillsets and Workstreams collections resolve the IDs read during Load.
    ''' </summary>
    Friend mTPProject As sTPProject

    ''' <summary>
    ''' Every work product in the project; it can be Nothing until loaded or added to, and
    ''' NewWorkProduct re-sorts it after each addition.
    ''' </summary>
    Friend mWorkProducts() As sWorkProduct

    ''' <summary>
    ''' Next ID for NewWorkProduct; it only grows, so a deleted item's ID is not given out again
    ''' while this value is kept, and it is saved as the NextID attribute.
    ''' </summary>
    Friend mNextID As Integer = 0

    'Customization ability----------------------

    Friend mCustomName1 As String = "Custom 1"
    ''' <summary>
    ''' These display names for the three per-item custom fields are saved as attributes, and each
    ''' is reset to its default on load when blank.
    ''' </summary>
    Friend mCustomName2 As String = "Custom 2"
    Friend mCustomName3 As String = "Custom 3"

    '---------------------------------

    Public Sub New(ByRef pTPProject As sTPProject)
        mTPProject = pTPProject
    End Sub


    ''' <summary>
    ''' Sums the cost of work products whose workstream is calculated per work product; the implicit
    ''' return value starts at 0, so an empty or Nothing list yields 0.
    ''' </summary>
    Public Function Cost() As Double
        If mWorkProducts IsNot Nothing Then
            For Each wp As sWorkProduct In mWorkProducts
                If wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                    Cost = Cost + wp.Cost()
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same filter as Cost, summing each item's overhead cost instead.
    ''' </summary>
    Public Function CostOH() As Double
        If mWorkProducts IsNot Nothing Then
            For Each wp As sWorkProduct In mWorkProducts
                If wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                    CostOH = CostOH + wp.CostOH()
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same filter as Cost, summing each item's hours.
    ''' </summary>
    Public Function Hours() As Double
        If mWorkProducts IsNot Nothing Then
            For Each wp As sWorkProduct In mWorkProducts
                If wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                    Hours = Hours + wp.Hours()
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Appends one WorkProducts element under oElement; activity and rating are written as their
    ''' integer enum values, so Load can only read them back correctly while the enum members keep
    ''' their order.
    ''' </summary>
    Public Sub Save(ByRef oXML As XmlDocument, ByRef oElement As XmlElement)
        Dim oSubElement As XmlElement
        Dim tmpElement As XmlElement
        Dim stageElement As XmlElement
        Dim i As Integer
        Dim oStage As sWorkProductStage

        oSubElement = oXML.CreateElement("WorkProducts")
        oSubElement.SetAttribute("NextID", CStr(mNextID))

        'customization ability
        oSubElement.SetAttribute("Custom1", mCustomName1)
        oSubElement.SetAttribute("Custom2", mCustomName2)
        oSubElement.SetAttribute("Custom3", mCustomName3)

        oElement.AppendChild(oSubElement)

        For i = 0 To UBound(mWorkProducts)
            tmpElement = oXML.CreateElement("WorkProduct")
            With tmpElement
                .SetAttribute("Name", mWorkProducts(i).mName)
                .SetAttribute("WSID", CStr(mWorkProducts(i).mWorkstream.ID))
                .SetAttribute("ActivityID", CStr(CInt(mWorkProducts(i).mActivity)))
                .SetAttribute("RatingID", CStr(CInt(mWorkProducts(i).mRating)))

                .SetAttribute("Custom1", mWorkProducts(i).mCustom1)
                .SetAttribute("Custom2", mWorkProducts(i).mCustom2)
                .SetAttribute("Custom3", mWorkProducts(i).mCustom3)

                ' Only the skillset ID is stored; Load looks the object up again in the project's
                ' Skillsets.
                .SetAttribute("SkillsetID", mWorkProducts(i).mDefaultSkillset.ID)
                .SetAttribute("UseCustomHours", CStr(mWorkProducts(i).mUseCustomHours))
                .SetAttribute("ID", CStr(mWorkProducts(i).mID))

            End With

            oSubElement.AppendChild(tmpElement)

            ' Each stage becomes a WorkProductStage child holding its stage ID and custom hours,
            ' and the stage's skillset list saves itself into that child element.
            If Not mWorkProducts(i).mWPStage Is Nothing Then
                For Each oStage In mWorkProducts(i).mWPStage
                    stageElement = oXML.CreateElement("WorkProductStage")
                    With stageElement
                        .SetAttribute("StageID", CStr(oStage.mStage.ID))
                        .SetAttribute("CustomHours", CStr(oStage.mCustomHours))
                    End With
                    oStage.mSkillsets.Save(oXML, stageElement)
                    tmpElement.AppendChild(stageElement)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads work products from a whole file; the descendant path picks up WorkProduct elements at
    ''' any depth under any WorkProducts element, and the array is sized to that count, so no
    ''' matches leaves a zero-length array.
    ''' </summary>
    Public Sub Load(ByVal pPath As String)
        Dim oDocument As New XmlDocument
        Dim oXmlElement As XmlElement


        oDocument.Load(pPath)

        Dim xmlList As XmlNodeList
        Dim oXmlNode As XmlNode

        xmlList = oDocument.SelectNodes("//WorkProducts//WorkProduct")
        ReDim mWorkProducts(xmlList.Count - 1)
        Dim i As Integer = 0
        For Each oXmlNode In xmlList
            oXmlElement = CType(oXmlNode, XmlElement)

            ' Skillset and workstream are found by ID in the project, so its skillsets and
            ' workstreams must be loaded before this runs.
            Dim oSkillset As sSkillset = mTPProject.Skillsets.GetSkillsetByID(oXmlElement.GetAttribute("SkillsetID"))
            mWorkProducts(i) = New sWorkProduct(Me, oXmlElement.GetAttribute("Name"), oSkillset)

            With mWorkProducts(i)
                .mWorkstream = mTPProject.Workstreams.GetWorkstreamByID(CInt(oXmlElement.GetAttribute("WSID")))
                .mName = oXmlElement.GetAttribute("Name")
                .mActivity = CType(CInt(oXmlElement.GetAttribute("ActivityID")), sWorkProducts.Activity)
                .mRating = CType(CInt(oXmlElement.GetAttribute("RatingID")), sWorkProducts.Complexity)

                'customization ability
                .mCustom1 = oXmlElement.GetAttribute("Custom1")
                .mCustom2 = oXmlElement.GetAttribute("Custom2")
                .mCustom3 = oXmlElement.GetAttribute("Custom3")

                ' A missing attribute reads as an empty string and means False; otherwise the text
                ' Save wrote with CStr, such as True, is parsed back.
                If oXmlElement.GetAttribute("UseCustomHours") = "" Then
                    .mUseCustomHours = False
                Else
                    .mUseCustomHours = CBool(oXmlElement.GetAttribute("UseCustomHours"))
                End If
                ' A missing or non-numeric ID makes CInt throw, and the item falls back to its
                ' position in the list, e.g. the third item gets ID 2.
                Try
                    .mID = CInt(oXmlElement.GetAttribute("ID"))
                Catch ex As Exception
                    .mID = i
                End Try
                ' The work product reads the rest of its own element only after the fields above
                ' are set.
                .Load(CType(oXmlNode, XmlElement))
            End With
            i = i + 1
        Next

        ' Only the first WorkProducts element is used, because the loop exits after one pass.
        xmlList = oDocument.SelectNodes("//WorkProducts")
        For Each oXmlNode In xmlList

            oXmlElement = CType(oXmlNode, XmlElement)
            Try
                ' Without a usable NextID, the next ID is one past the highest loaded ID, e.g. IDs
                ' 0, 3 and 5 give 6; with no items it is 0.
                mNextID = CInt((oXmlElement.GetAttribute("NextID")))
            Catch ex As Exception
                If mWorkProducts Is Nothing Then
                    mNextID = 0
                Else
                    If mWorkProducts.Length = 0 Then
                        mNextID = 0
                    Else
                        Dim highestID As Integer = -1
                        Dim wp As sWorkProduct
                        For Each wp In mWorkProducts
                            If wp.mID > highestID Then
                                highestID = wp.mID
                            End If
                        Next
                        mNextID = highestID + 1
                    End If
                End If
            End Try

            ' GetAttribute returns an empty string for a missing attribute, so the blank checks
            ' below restore the default names.
            Try
                mCustomName1 = oXmlElement.GetAttribute("Custom1")
                mCustomName2 = oXmlElement.GetAttribute("Custom2")
                mCustomName3 = oXmlElement.GetAttribute("Custom3")
            Catch ex As Exception
            End Try

            If mCustomName1 = "" Then
                mCustomName1 = "Custom 1"
            End If

            If mCustomName2 = "" Then
                mCustomName2 = "Custom 2"
            End If

            If mCustomName3 = "" Then
                mCustomName3 = "Custom 3"
            End If

            Exit For
        Next

    End Sub

    ''' <summary>
    ''' Same reading as the file-based Load, but from an already parsed project element; the paths
    ''' are relative to it, so only its direct WorkProducts child is searched.
    ''' </summary>
    Public Sub Load(ByRef pProject As sTPProject, ByRef xProject As XmlElement)
        Dim xmlList As XmlNodeList
        Dim oXmlElement As XmlElement
        Dim oXmlNode As XmlNode

        xmlList = xProject.SelectNodes("WorkProducts//WorkProduct")
        ReDim mWorkProducts(xmlList.Count - 1)
        Dim i As Integer = 0
        For Each oXmlNode In xmlList
            oXmlElement = CType(oXmlNode, XmlElement)

            Dim oSkillset As sSkillset = mTPProject.Skillsets.GetSkillsetByID(oXmlElement.GetAttribute("SkillsetID"))
            mWorkProducts(i) = New sWorkProduct(Me, oXmlElement.GetAttribute("Name"), oSkillset)

            With mWorkProducts(i)
                .mWorkstream = mTPProject.Workstreams.GetWorkstreamByID(CInt(oXmlElement.GetAttribute("WSID")))
                .mName = oXmlElement.GetAttribute("Name")
                .mActivity = CType(CInt(oXmlElement.GetAttribute("ActivityID")), sWorkProducts.Activity)
                .mRating = CType(CInt(oXmlElement.GetAttribute("RatingID")), sWorkProducts.Complexity)

                'customization ability
                .mCustom1 = oXmlElement.GetAttribute("Custom1")
                .mCustom2 = oXmlElement.GetAttribute("Custom2")
                .mCustom3 = oXmlElement.GetAttribute("Custom3")

                If oXmlElement.GetAttribute("UseCustomHours") = "" Then
                    .mUseCustomHours = False
                Else
                    .mUseCustomHours = CBool(oXmlElement.GetAttribute("UseCustomHours"))
                End If
                Try
                    .mID = CInt(oXmlElement.GetAttribute("ID"))
                Catch ex As Exception
                    .mID = i
                End Try
                .Load(CType(oXmlNode, XmlElement))
            End With
            i = i + 1
        Next

        ' When that child is absent the element is Nothing, so GetAttribute throws and the catch
        ' below derives the next ID from the loaded items.
        oXmlNode = xProject.SelectSingleNode("WorkProducts")
        oXmlElement = CType(oXmlNode, XmlElement)
        Try
            mNextID = CInt((oXmlElement.GetAttribute("NextID")))
        Catch ex As Exception
            If mWorkProducts Is Nothing Then
                mNextID = 0
            Else
                If mWorkProducts.Length = 0 Then
                    mNextID = 0
                Else
                    Dim highestID As Integer = -1
                    Dim wp As sWorkProduct
                    For Each wp In mWorkProducts
                        If wp.mID > highestID Then
                            highestID = wp.mID
                        End If
                    Next
                    mNextID = highestID + 1
                End If
            End If
        End Try

        ' With a Nothing element the exception is swallowed, and the names keep their current
        ' values until the blank checks.
        Try
            mCustomName1 = oXmlElement.GetAttribute("Custom1")
            mCustomName2 = oXmlElement.GetAttribute("Custom2")
            mCustomName3 = oXmlElement.GetAttribute("Custom3")
        Catch ex As Exception
        End Try

        If mCustomName1 = "" Then
            mCustomName1 = "Custom 1"
        End If

        If mCustomName2 = "" Then
            mCustomName2 = "Custom 2"
        End If

        If mCustomName3 = "" Then
            mCustomName3 = "Custom 3"
        End If
    End Sub

    ''' <summary>
    ''' Maps a rating to its display text; a value outside the three members matches no case and
    ''' returns Nothing.
    ''' </summary>
    Public Function RatingName(ByVal pComplexity As Complexity) As String
        Select Case pComplexity
            Case sWorkProducts.Complexity.High
                RatingName = "High"
            Case sWorkProducts.Complexity.Low
                RatingName = "Low"
            Case sWorkProducts.Complexity.Medium
                RatingName = "Medium"
        End Select
    End Function

    ''' <summary>
    ''' Maps an activity to its display text, returning Error for any value outside the three
    ''' members.
    ''' </summary>
    Public Function ActivityName(ByVal pActivity As Activity) As String
        Select Case pActivity
            Case sWorkProducts.Activity.Change
                ActivityName = "Change"
            Case sWorkProducts.Activity.Create
                ActivityName = "Create"
            Case sWorkProducts.Activity.Review
                ActivityName = "Review"
            Case Else
                ActivityName = "Error"
        End Select
    End Function


    ''' <summary>
    ''' Creates a work product, gives it the next ID, appends it and re-sorts the whole array using
    ''' the items' own comparison. The new item's final index is therefore not necessarily the last,
    ''' so callers should keep the returned reference.
    ''' </summary>
    Public Function NewWorkProduct(ByRef pWorkstream As sWorkstream, ByVal pName As String, ByVal pComplexity As Complexity, ByVal pActivity As Activity, ByRef pDefaultSkillset As sSkillset) As sWorkProduct
        NewWorkProduct = New sWorkProduct(Me, pName, pDefaultSkillset)

        NewWorkProduct.mWorkstream = pWorkstream
        NewWorkProduct.mActivity = pActivity
        NewWorkProduct.mRating = pComplexity

        NewWorkProduct.mID = mNextID
        mNextID = mNextID + 1

        ' Using Length as the new upper bound grows the array by exactly one slot.
        ReDim Preserve mWorkProducts(mWorkProducts.Length)

        mWorkProducts(mWorkProducts.Length - 1) = NewWorkProduct
        System.Array.Sort(mWorkProducts)

    End Function

    ''' <summary>
    ''' Rebuilds the array without any entry that is the same object as pWorkProduct, keeping the
    ''' others in their order; an item not in the list leaves the contents unchanged.
    ''' </summary>
    Public Sub Delete(ByRef pWorkProduct As sWorkProduct)
        Dim tmpWP As sWorkProduct
        Dim tmpWorkProducts() As sWorkProduct
        Dim tmpIndex As Integer = 0

        ' This allocates one slot more than the current count, and the array is trimmed below to
        ' the number kept; e.g. 4 items with 1 removed gives tmpIndex 3 and a final upper bound of
        ' 2.
        ReDim tmpWorkProducts(mWorkProducts.Length)

        For Each tmpWP In mWorkProducts
            If Not tmpWP Is pWorkProduct Then
                tmpWorkProducts(tmpIndex) = tmpWP
                tmpIndex = tmpIndex + 1
            End If
        Next


        ReDim Preserve tmpWorkProducts(tmpIndex - 1)
        mWorkProducts = tmpWorkProducts

    End Sub

    ''' <summary>
    ''' Collects each distinct skillset used by any stage of a work product in a work-product-based
    ''' workstream, matched by object identity, and returns them sorted, or Nothing when none are
    ''' found.
    ''' </summary>
    Public Function Skillsets() As sSkillset()
        Dim oSkillset As sSkillset
        Dim wp As sWorkProduct
        Dim oStage As sWorkProductStage
        Dim oWPSkillset As sWorkProductSkillset
        Dim bAllreadyAdded As Boolean

        Dim oSS() As sSkillset = Nothing

        For Each wp In mWorkProducts
            If wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                For Each oStage In wp.mWPStage
                    If Not oStage.mSkillsets Is Nothing AndAlso Not oStage.mSkillsets.mSkillsets Is Nothing Then
                        For Each oWPSkillset In oStage.mSkillsets.mSkillsets
                            If Not oSS Is Nothing Then
                                ' The flag starts True and is cleared when the skillset is already
                                ' in oSS; the skillset is appended only while the flag stays True.
                                bAllreadyAdded = True

                                For Each oSkillset In oSS
                                    If oSkillset Is oWPSkillset.mSkillset Then
                                        bAllreadyAdded = False
                                        Exit For
                                    End If
                                Next

                                If bAllreadyAdded Then
                                    ReDim Preserve oSS(oSS.Length)
                                    oSS(oSS.Length - 1) = oWPSkillset.mSkillset
                                End If
                            Else
                                ' The first skillset found creates the array.
                                ReDim oSS(0)
                                oSS(0) = oWPSkillset.mSkillset
                            End If
                        Next
                    End If
                Next

            End If
        Next

        If Not oSS Is Nothing Then
            ' Sorting relies on sSkillset's own comparison.
            System.Array.Sort(oSS)
        End If
        Skillsets = oSS
    End Function

    ''' <summary>
    ''' Adds the hours of pSkillset over the enabled stages of work products in pWorkstream, when
    ''' that workstream uses the work-product basis. The total is then rounded to two decimals by
    ''' formatting it and converting it back.
    ''' </summary>
    Public Function GetSkillsetHours(ByRef pSkillset As sSkillset, ByRef pWorkstream As sWorkstream) As Double
        Dim oWP As sWorkProduct
        Dim oStage As sWorkProductStage

        For Each oWP In mWorkProducts
            If oWP.mWorkstream Is pWorkstream And oWP.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                For Each oStage In oWP.mWPStage
                    If oWP.mWorkstream.StageEnabled(oStage.mStage) And oStage.Has(pSkillset) Then
                        GetSkillsetHours = GetSkillsetHours + oStage.Hours(pSkillset)
                    End If
                Next
            End If
        Next

        GetSkillsetHours = CDbl(FormatNumber(GetSkillsetHours, 2))

    End Function
    ''' <summary>
    ''' Accumulates hours exactly as GetSkillsetHours does and only then applies the skillset's
    ''' hourly rate, rounding the product; e.g. 12.5 hours at 40 per hour gives 500.
    ''' </summary>
    Public Function GetSkillsetCost(ByRef pSkillset As sSkillset, ByRef pWorkstream As sWorkstream) As Double
        Dim oWP As sWorkProduct
        Dim oStage As sWorkProductStage

        For Each oWP In mWorkProducts
            If oWP.mWorkstream Is pWorkstream And oWP.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                For Each oStage In oWP.mWPStage
                    If oWP.mWorkstream.StageEnabled(oStage.mStage) And oStage.Has(pSkillset) Then
                        GetSkillsetCost = GetSkillsetCost + oStage.Hours(pSkillset)
                    End If
                Next
            End If
        Next

        GetSkillsetCost = CDbl(FormatNumber(pSkillset.RatePerHour * GetSkillsetCost, 2))

    End Function
    ''' <summary>
    ''' Same distinct, sorted skillset list as the parameterless overload, limited to work products
    ''' in pWorkstream.
    ''' </summary>
    Public Function Skillsets(ByRef pWorkstream As sWorkstream) As sSkillset()
        Dim oSkillset As sSkillset
        Dim wp As sWorkProduct
        Dim oStage As sWorkProductStage
        Dim oWPSkillset As sWorkProductSkillset
        Dim bAllreadyAdded As Boolean

        Dim oSS() As sSkillset = Nothing

        For Each wp In mWorkProducts
            If wp.mWorkstream Is pWorkstream And wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                For Each oStage In wp.mWPStage
                    If Not oStage.mSkillsets Is Nothing AndAlso Not oStage.mSkillsets.mSkillsets Is Nothing Then
                        For Each oWPSkillset In oStage.mSkillsets.mSkillsets
                            If Not oSS Is Nothing Then
                                bAllreadyAdded = True

                                For Each oSkillset In oSS
                                    If oSkillset Is oWPSkillset.mSkillset Then
                                        bAllreadyAdded = False
                                        Exit For
                                    End If
                                Next

                                If bAllreadyAdded Then
                                    ReDim Preserve oSS(oSS.Length)
                                    oSS(oSS.Length - 1) = oWPSkillset.mSkillset
                                End If
                            Else
                                ReDim oSS(0)
                                oSS(0) = oWPSkillset.mSkillset
                            End If
                        Next
                    End If
                Next

            End If
        Next

        If Not oSS Is Nothing Then
            System.Array.Sort(oSS)
        End If
        Skillsets = oSS
    End Function

    ''' <summary>
    ''' Narrows the list further to stages whose stage object is pStage.
    ''' </summary>
    Public Function Skillsets(ByRef pWorkstream As sWorkstream, ByRef pStage As sStage) As sSkillset()
        Dim oSkillset As sSkillset
        Dim wp As sWorkProduct
        Dim oStage As sWorkProductStage
        Dim oWPSkillset As sWorkProductSkillset
        Dim bAllreadyAdded As Boolean

        Dim oSS() As sSkillset = Nothing

        For Each wp In mWorkProducts
            If wp.mWorkstream Is pWorkstream And wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct Then
                For Each oStage In wp.mWPStage
                    If oStage.mStage Is pStage AndAlso Not oStage.mSkillsets Is Nothing AndAlso Not oStage.mSkillsets.mSkillsets Is Nothing Then
                        For Each oWPSkillset In oStage.mSkillsets.mSkillsets
                            If Not oSS Is Nothing Then
                                bAllreadyAdded = True

                                For Each oSkillset In oSS
                                    If oSkillset Is oWPSkillset.mSkillset Then
                                        bAllreadyAdded = False
                                        Exit For
                                    End If
                                Next

                                If bAllreadyAdded Then
                                    ReDim Preserve oSS(oSS.Length)
                                    oSS(oSS.Length - 1) = oWPSkillset.mSkillset
                                End If
                            Else
                                ReDim oSS(0)
                                oSS(0) = oWPSkillset.mSkillset
                            End If
                        Next
                    End If
                Next
            End If
        Next

        If Not oSS Is Nothing Then
            System.Array.Sort(oSS)
        End If
        Skillsets = oSS
    End Function

    ''' <summary>
    ''' Gives full-time equivalents for a skillset in one stage: its hours across enabled matching
    ''' stages, summed over all workstreams when pWorkstream is Nothing, divided by the stage's
    ''' duration in hours; e.g. 120 hours in a 40-hour stage gives 3.
    ''' </summary>
    Public Function GetFTECount(ByRef pSkill As sSkillset, ByRef pStage As sStage, Optional ByRef pWorkstream As sWorkstream = Nothing) As Double
        Dim wp As sWorkProduct
        Dim oStage As sWorkProductStage

        For Each wp In mWorkProducts
            If wp.mWorkstream.CalcBasis = sTPConst.CalcBasis.WorkProduct And (pWorkstream Is Nothing Or pWorkstream Is wp.mWorkstream) Then
                For Each oStage In wp.mWPStage
                    If wp.mWorkstream.StageEnabled(oStage.mStage) AndAlso oStage.Has(pSkill) And oStage.mStage Is pStage Then
                        GetFTECount = GetFTECount + oStage.Hours(pSkill)
                    End If
                Next
            End If
        Next
        ' The quotient is rounded to two decimals by formatting it and converting it back.
        GetFTECount = CDbl(FormatNumber(GetFTECount / pStage.DurationInHours, 2))

    End Function

    ''' <summary>
    ''' Returns the first work product of pWorkstream whose string from GetString equals the one
    ''' built from these four values, or Nothing when none match or the workstream has no work
    ''' products.
    ''' </summary>
    Shared Function Exists(ByRef pWorkstream As sWorkstream, ByRef pActivity As Activity, ByRef pComplexity As Complexity, ByRef pName As String) As sWorkProduct
        Dim wp As sWorkProduct
        Dim pString As String
        Dim wps() As sWorkProduct

        wps = pWorkstream.GetWorkProducts

        If wps Is Nothing Then
            Exists = Nothing
            Exit Function
        ElseIf wps.Length = 0 Then
            Exists = Nothing
            Exit Function
        Else
            pString = sWorkProduct.GetString(pWorkstream, pActivity, pComplexity, pName)

            For Each wp In wps
                If wp.GetString = pString Then
                    Return wp
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Saved as integers by Save, so members must keep their positions: Create is 0, Change 1,
    ''' Review 2.
    ''' </summary>
    Enum Activity
        Create
        Change
        Review
    End Enum
    ''' <summary>
    ''' Also saved as integers: High is 0, Medium 1, Low 2.
    ''' </summary>
    Enum Complexity
        High
        Medium
        Low
    End Enum

    ''' <summary>
    ''' Turns display text back into an activity; only the exact texts ActivityName produces are
    ''' accepted, and anything else throws.
    ''' </summary>
    Shared Function TransformActivity(ByVal pActivity As String) As Activity
        Select Case pActivity
            Case "Create"
                Return Activity.Create
            Case "Change"
                Return Activity.Change
            Case "Review"
                Return Activity.Review
            Case Else
                Throw New Exception("Invalid Activity")
        End Select
    End Function

    ''' <summary>
    ''' Does the same for complexity, accepting the texts RatingName returns.
    ''' </summary>
    Shared Function TransformComplexity(ByVal pComplexity As String) As Complexity
        Select Case pComplexity
            Case "High"
                Return Complexity.High
            Case "Medium"
                Return Complexity.Medium
            Case "Low"
                Return Complexity.Low
            Case Else
                Throw New Exception("Invalid Complexity")
        End Select
    End Function

    ''' <summary>
    ''' Repoints every reference to pSkill2, both default skillsets and stage skillset entries, at
    ''' pSkill1; pSkill2 itself is left untouched.
    ''' </summary>
    Public Sub MergeSkillSets(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset)
        If mWorkProducts IsNot Nothing Then
            For Each wp As sWorkProduct In mWorkProducts
                If wp.mDefaultSkillset Is pSkill2 Then
                    wp.mDefaultSkillset = pSkill1
                End If
                If wp.mWPStage IsNot Nothing Then
                    For Each stage As sWorkProductStage In wp.mWPStage
                        If stage IsNot Nothing AndAlso stage.mSkillsets IsNot Nothing AndAlso stage.mSkillsets.mSkillsets IsNot Nothing Then
                            For Each stageSkill As sWorkProductSkillset In stage.mSkillsets.mSkillsets
                                If stageSkill.mSkillset Is pSkill2 Then
                                    stageSkill.mSkillset = pSkill1
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If

    End Sub

End Class
