' Keeps the skill sets that share a work product's hours, each with a fraction of those hours, and
' turns a total of hours into hours or cost for a given skill set or skill set type. The entries
' live in one array that stays Nothing until the first Add, and Remove sets it back to Nothing
' when it takes out the last entry. Load rebuilds the array from the XML layout that Save writes.
' Cost, CostOH and Hours all multiply each entry's rate and fraction by the hours the caller
' passes in.
Imports System.Xml
Public Class sWorkProductSkillsets
    ''' <summary>
    ''' Stays Nothing while empty; the Cost, CostOH and Name functions check for that before they
    ''' use it.
    ''' </summary>
    Friend mSkillsets() As sWorkProductSkillset
    Sub New()
    End Sub
    ''' <summary>
    ''' Grows the array by one slot, or creates it, and then re-sorts it so entries stay in the
    ''' element type's own sort order after every Add.
    ''' </summary>
    Public Sub Add(ByRef pWPSkill As sWorkProductSkillset)
        If mSkillsets Is Nothing Then
            ReDim mSkillsets(0)
            mSkillsets(0) = pWPSkill
        Else
            ReDim Preserve mSkillsets(mSkillsets.Length)
            mSkillsets(mSkillsets.Length - 1) = pWPSkill
        End If
        Array.Sort(mSkillsets)

    End Sub
    ''' <summary>
    ''' Copies into an array one slot shorter every entry that is not the same object as the
    ''' argument, so the argument is expected to be present exactly once.
    ''' </summary>
    Public Sub Remove(ByRef pWPSkill As sWorkProductSkillset)
        ' With a single entry the array is cleared without comparing that entry to the argument.
        If mSkillsets.Length = 1 Then
            mSkillsets = Nothing
            Exit Sub
        End If
        Dim lWPSkill As sWorkProductSkillset
        Dim lLoop As Integer
        Dim lNewSkillsets(mSkillsets.Length - 2) As sWorkProductSkillset
        lLoop = 0
        For Each lWPSkill In mSkillsets
            If Not lWPSkill Is pWPSkill Then
                lNewSkillsets(lLoop) = lWPSkill
                lLoop = lLoop + 1
            End If
        Next
        mSkillsets = lNewSkillsets
        lNewSkillsets = Nothing
        lWPSkill = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the current entries only when at least one entry loads; if none load, the existing
    ''' array is left as it was.
    ''' </summary>
    Public Sub Load(ByRef pTPProject As sTPProject, ByRef pXMLWPSkills As Xml.XmlNode)
        '20080924 #200 - new class used to store and process skill sets in work products

        Dim lSkillsets As New sWorkProductSkillsets
        Dim lXMLNode As Xml.XmlNode
        Dim lXMLNodeList As Xml.XmlNodeList
        Dim lXMLChildNode As Xml.XmlNode
        Dim lXMLElement As Xml.XmlElement
        Dim lWPSkillset As sWorkProductSkillset
        Dim lExc As Exception

        If pXMLWPSkills.HasChildNodes Then
            ' Only the first child is read, and it must be named WPSkills, which matches the
            ' element Save appends under the parent it is given.
            lXMLNode = pXMLWPSkills.ChildNodes.Item(0)
            If lXMLNode.Name = "WPSkills" Then
                If lXMLNode.HasChildNodes Then
                    For Each lXMLChildNode In lXMLNode.ChildNodes
                        lXMLElement = lXMLChildNode
                        Try
                            lWPSkillset = New sWorkProductSkillset
                            ' Looks up each entry's skill set by its SkillsetID attribute in the
                            ' project and pairs it with its Percent attribute.
                            lWPSkillset = New sWorkProductSkillset(pTPProject.Skillsets.GetSkillsetByID(lXMLElement.GetAttribute("SkillsetID")), lXMLElement.GetAttribute("Percent"))
                            lSkillsets.Add(lWPSkillset)
                            lWPSkillset = Nothing
                        Catch lExc
                            MsgBox(lExc)
                        End Try

                    Next
                End If
            End If
        End If

        If Not IsNothing(lSkillsets.mSkillsets) Then
            mSkillsets = lSkillsets.mSkillsets
        End If

        lSkillsets = Nothing
        lXMLChildNode = Nothing
        lXMLElement = Nothing
        lXMLNodeList = Nothing
        lXMLNode = Nothing

    End Sub
    ''' <summary>
    ''' Writes one WPSkillset element per entry, with the skill set ID and the fraction, under a
    ''' WPSkills element appended to oElement; with no entries an empty WPSkills element is still
    ''' written.
    ''' </summary>
    Public Sub Save(ByRef oXML As XmlDocument, ByRef oElement As XmlElement)
        '20080924 #200 - new class used to store and process skill sets in work products

        Dim lElement, lDocEl, lSSElement As XmlElement
        Dim lWPSkillset As sWorkProductSkillset

        lElement = oXML.CreateElement("WPSkills")
        With lElement
            If Not mSkillsets Is Nothing Then
                For Each lWPSkillset In mSkillsets
                    lSSElement = oXML.CreateElement("WPSkillset")
                    lSSElement.SetAttribute("SkillsetID", lWPSkillset.mSkillset.ID)
                    lSSElement.SetAttribute("Percent", lWPSkillset.mPercent)
                    lElement.AppendChild(lSSElement)
                Next
            End If
            lElement = oElement.AppendChild(lElement)
        End With

        lElement = Nothing
        lDocEl = Nothing
        lSSElement = Nothing
    End Sub
    Public Sub Dispose()
        mSkillsets = Nothing
    End Sub

    ''' <summary>
    ''' Adds up rate per hour times fraction times hours for every entry, then rounds to two
    ''' decimals; for example a rate of 50 at 0.5 over 10 hours gives 250.00.
    ''' </summary>
    Public Function Cost(ByVal pHours As Decimal) As Decimal
        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        If Not mSkillsets Is Nothing Then
            For Each lWPSkillset In mSkillsets
                lReturn += lWPSkillset.mSkillset.RatePerHour * lWPSkillset.mPercent * pHours
            Next
            lWPSkillset = Nothing
            Cost = FormatNumber(lReturn, 2)
            Exit Function
        End If
        lWPSkillset = Nothing
        ' With no entries the cost is 0.
        Cost = FormatNumber(0, 2)

    End Function
    ''' <summary>
    ''' Same sum as Cost, but it uses the overhead rate RatePerHourOH.
    ''' </summary>
    Public Function CostOH(ByVal pHours As Double) As Decimal
        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        If Not mSkillsets Is Nothing Then
            For Each lWPSkillset In mSkillsets
                lReturn += lWPSkillset.mSkillset.RatePerHourOH * lWPSkillset.mPercent * pHours
            Next
            lWPSkillset = Nothing
            CostOH = FormatNumber(lReturn, 2)
            Exit Function
        End If
        lWPSkillset = Nothing
        CostOH = FormatNumber(0, 2)

    End Function
    ''' <summary>
    ''' Counts only entries whose skill set is the same object as pSkillset, using the overhead
    ''' rate.
    ''' </summary>
    Public Function CostOH(ByVal pHours As Double, ByRef pSkillset As sSkillset) As Decimal
        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        If Not mSkillsets Is Nothing Then
            For Each lWPSkillset In mSkillsets
                If lWPSkillset.mSkillset Is pSkillset Then
                    lReturn += lWPSkillset.mSkillset.RatePerHourOH * lWPSkillset.mPercent * pHours
                End If
            Next
            lWPSkillset = Nothing
            CostOH = FormatNumber(lReturn, 2)
            Exit Function
        End If
        lWPSkillset = Nothing
        CostOH = FormatNumber(0, 2)

    End Function
    ''' <summary>
    ''' Counts only entries whose skill set is the same object as pSkillset; a skill set that
    ''' appears twice is counted twice.
    ''' </summary>
    Public Function Cost(ByVal pHours As Double, ByRef pSkillset As sSkillset) As Double
        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        If Not mSkillsets Is Nothing Then
            For Each lWPSkillset In mSkillsets
                If lWPSkillset.mSkillset Is pSkillset Then
                    lReturn += lWPSkillset.mSkillset.RatePerHour * lWPSkillset.mPercent * pHours
                End If
            Next
            lWPSkillset = Nothing
            Cost = FormatNumber(lReturn, 2)
            Exit Function
        End If
        lWPSkillset = Nothing
        Cost = FormatNumber(0, 2)

    End Function

    ''' <summary>
    ''' Counts only entries whose skill set type is the same object as pSSType.
    ''' </summary>
    Public Function Cost(ByVal pHours As Double, ByRef pSSType As sSSType) As Double
        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        If Not mSkillsets Is Nothing Then
            For Each lWPSkillset In mSkillsets
                If lWPSkillset.mSkillset.mType Is pSSType Then
                    lReturn += lWPSkillset.mSkillset.RatePerHour * lWPSkillset.mPercent * pHours
                End If
            Next
            lWPSkillset = Nothing
            Cost = FormatNumber(lReturn, 2)
            Exit Function
        End If
        lWPSkillset = Nothing
        Cost = FormatNumber(0, 2)

    End Function
    ''' <summary>
    ''' Gives a label for display: one fixed text when empty, another when there is more than one
    ''' entry, otherwise the single skill set's name.
    ''' </summary>
    Public Function Name() As String
        If mSkillsets Is Nothing Then
            Name = "Error no Skill Set"
        ElseIf mSkillsets.Length > 1 Then
            Name = "(Multiple Skill Sets)"
        Else
            Name = mSkillsets(0).mSkillset.Name
        End If
    End Function
    ''' <summary>
    ''' Unlike the Cost functions, this loop has no Nothing check, so it relies on the array already
    ''' existing.
    ''' </summary>
    Public Function Has(ByRef pSkillset As sSkillset) As Boolean
        Dim lWPSkillset As sWorkProductSkillset

        For Each lWPSkillset In mSkillsets
            If lWPSkillset.mSkillset Is pSkillset Then
                lWPSkillset = Nothing
                Has = True
                Exit Function
            End If
        Next
        lWPSkillset = Nothing
        Has = False

    End Function
    ''' <summary>
    ''' Gives the share of the hours for one skill set; for example 8 hours at a fraction of 0.25
    ''' gives 2.00.
    ''' </summary>
    Public Function Hours(ByVal pHours As Double, ByRef pSkillset As sSkillset) As Double

        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        For Each lWPSkillset In mSkillsets
            If lWPSkillset.mSkillset Is pSkillset Then
                lReturn = lReturn + lWPSkillset.mPercent * pHours
            End If
        Next
        lWPSkillset = Nothing
        Hours = FormatNumber(lReturn, 2)

    End Function
    ''' <summary>
    ''' Same as the skill set version, but it matches on the skill set type, so hours for every
    ''' entry of that type add together.
    ''' </summary>
    Public Function Hours(ByVal pHours As Double, ByRef pSSType As sSSType) As Double

        Dim lReturn As Double
        Dim lWPSkillset As sWorkProductSkillset

        For Each lWPSkillset In mSkillsets
            If lWPSkillset.mSkillset.mType Is pSSType Then
                lReturn = lReturn + lWPSkillset.mPercent * pHours
            End If
        Next
        lWPSkillset = Nothing
        Hours = FormatNumber(lReturn, 2)

    End Function

End Class
