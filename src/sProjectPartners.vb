' Keeps the project's partners in an array that Reorder holds sorted by name, with Order numbered
' from 0 and deleted partners (Order -1) removed. NewProjectPartner, both Load overloads and
' Delete each end by calling Reorder, which also rewrites each kept partner's ID to its position
' before the sort. Load builds partners from ProjectPartner elements, resolving skillsets through
' the project, and lets each partner read its own stage children; Save writes the same shape back.
' Cost and Hours sum over the partners, and MergeSkillSets repoints partners from one skillset to
' another.
Imports System.Xml

Public Class sProjectPartners
    ''' <summary>
    ''' Nothing until the first partner is added or a Load runs.
    ''' </summary>
    Friend mProjectPartners() As sProjectPartner
    Friend mTPProject As sTPProject
    ''' <summary>
    ''' The new partner starts with ID and Order of count + 1, but Reorder then reassigns both. For
    ''' example, after adding to two partners the new one has ID 2, and its Order becomes its sorted
    ''' position.
    ''' </summary>
    Public Function NewProjectPartner(ByVal pName As String, ByRef pSkillset As sSkillset, ByVal pRate As Double) As sProjectPartner

        Dim lProjectPartner As sProjectPartner

        ' ReDim to -1 creates an empty array, so Length can be read on the next line.
        If mProjectPartners Is Nothing Then ReDim mProjectPartners(-1)
        lProjectPartner = New sProjectPartner(pName, mProjectPartners.Length + 1, mProjectPartners.Length + 1, Me, pSkillset, pRate)
        ReDim Preserve mProjectPartners(mProjectPartners.Length)
        mProjectPartners(mProjectPartners.Length - 1) = lProjectPartner
        Reorder()

        Return lProjectPartner
    End Function
    ''' <summary>
    ''' Loads a whole file; the XPath matches ProjectPartner elements at any depth below any
    ''' ProjectPartners element.
    ''' </summary>
    Public Sub Load(ByVal pPath As String)

        Dim xDOC As New XmlDocument
        Dim xProjectPartner As XmlElement
        Dim xProjectPartners As XmlNodeList
        Dim xNode As XmlNode
        Dim lIndex As Integer
        ' With no resolver, external resources referenced by the file are not fetched.
        xDOC.XmlResolver = Nothing
        xDOC.Load(pPath)
        xProjectPartners = xDOC.SelectNodes("//ProjectPartners//ProjectPartner")
        ReDim mProjectPartners(xProjectPartners.Count - 1)
        lIndex = 0

        For Each xNode In xProjectPartners
            xProjectPartner = xNode
            ' Attribute strings are converted implicitly to the constructor's Integer and Double
            ' parameters; the constructor pre-fills the stages, and the partner's Load then
            ' replaces them.
            mProjectPartners(lIndex) = New sProjectPartner(xProjectPartner.GetAttribute("Name"), xProjectPartner.GetAttribute("ID"), xProjectPartner.GetAttribute("Order"), Me, Me.mTPProject.Skillsets.GetSkillsetByID(xProjectPartner.GetAttribute("SkillsetID")), xProjectPartner.GetAttribute("Rate"))
            mProjectPartners(lIndex).Load(xNode)
            lIndex = lIndex + 1
        Next xNode
        Reorder()
    End Sub
    Public Sub Load(ByRef pProject As sTPProject, ByRef xProject As XmlElement)
        Dim xProjectPartner As XmlElement
        Dim xProjectPartners As XmlNodeList
        Dim xNode As XmlNode
        Dim lIndex As Integer

        ' Same as the file overload, but the search is relative to xProject.
        xProjectPartners = xProject.SelectNodes("ProjectPartners//ProjectPartner")
        ReDim mProjectPartners(xProjectPartners.Count - 1)
        lIndex = 0

        For Each xNode In xProjectPartners
            xProjectPartner = xNode
            mProjectPartners(lIndex) = New sProjectPartner(xProjectPartner.GetAttribute("Name"), xProjectPartner.GetAttribute("ID"), xProjectPartner.GetAttribute("Order"), Me, Me.mTPProject.Skillsets.GetSkillsetByID(xProjectPartner.GetAttribute("SkillsetID")), xProjectPartner.GetAttribute("Rate"))
            mProjectPartners(lIndex).Load(xNode)
            lIndex = lIndex + 1
        Next xNode
        Reorder()
    End Sub
    ''' <summary>
    ''' Writes one ProjectPartners element with a ProjectPartner child per partner, each holding a
    ''' ProjectPartnerStage child per entry with its tasks nested inside. Load later reads StageID,
    ''' Percent and the first child back. Returns True on every path.
    ''' </summary>
    Public Function Save(ByRef oXML As Xml.XmlDocument, ByRef oElement As Xml.XmlElement) As Boolean

        Dim vXMLElementProjectPartners As Xml.XmlElement
        Dim vXMLElement As Xml.XmlElement
        Dim vXMLElementProjectPartnerStage As Xml.XmlElement
        Dim lIndex As Integer
        Dim lIndex2 As Integer
        Dim lProjectPartnerStage As sProjectPartnerStage

        vXMLElementProjectPartners = oXML.CreateElement("ProjectPartners")
        oElement.AppendChild(vXMLElementProjectPartners)
        For lIndex = 0 To UBound(Me.mProjectPartners)
            vXMLElement = oXML.CreateElement("ProjectPartner")
            With vXMLElement
                .SetAttribute("Name", Me.mProjectPartners(lIndex).Name)
                .SetAttribute("ID", Me.mProjectPartners(lIndex).ID)
                .SetAttribute("Order", Me.mProjectPartners(lIndex).Order)
                .SetAttribute("SkillsetID", Me.mProjectPartners(lIndex).mSkillset.ID)
                .SetAttribute("Rate", Me.mProjectPartners(lIndex).mRate)
            End With
            vXMLElementProjectPartners.AppendChild(vXMLElement)

            'need to save all project partner's stages here
            For Each lProjectPartnerStage In mProjectPartners(lIndex).mProjectPartnerStage

                vXMLElementProjectPartnerStage = oXML.CreateElement("ProjectPartnerStage")
                With vXMLElementProjectPartnerStage

                    .SetAttribute("StageID", lProjectPartnerStage.Stage.ID)
                    .SetAttribute("Percent", lProjectPartnerStage.Percent)


                End With
                lProjectPartnerStage.mTasks.Save(oXML, vXMLElementProjectPartnerStage)
                vXMLElement.AppendChild(vXMLElementProjectPartnerStage)

            Next lProjectPartnerStage
        Next
        Return True

    End Function
    ''' <summary>
    ''' Drops partners with Order -1, sets each kept partner's ID to its position in the old order,
    ''' sorts by name through CompareTo, then sets Order to the sorted position. For example, [C, A
    ''' (Order -1), B] gives C ID 0 and B ID 1, sorts to B then C, and gives them Orders 0 and 1.
    ''' </summary>
    Private Sub Reorder()

        Dim lProjectPartners() As sProjectPartner
        Dim lIndex As Integer
        Dim lProjectPartner As sProjectPartner
        ReDim lProjectPartners(mProjectPartners.Length - 1)
        lIndex = 0
        If mProjectPartners Is Nothing = False Or mProjectPartners.Length = 0 Then
            For Each lProjectPartner In mProjectPartners
                If lProjectPartner.Order <> -1 Then
                    lProjectPartners(lIndex) = lProjectPartner

                    lProjectPartners(lIndex).ID = lIndex

                    lIndex = lIndex + 1
                End If
            Next
        End If
        ReDim Preserve lProjectPartners(lIndex - 1)
        mProjectPartners = lProjectPartners
        Array.Sort(Me.mProjectPartners)
        lIndex = 0
        For Each lProjectPartner In mProjectPartners
            lProjectPartner.Order = lIndex
            lIndex = lIndex + 1
        Next
    End Sub
    ''' <summary>
    ''' Marks the partner with Order -1 and lets Reorder remove it; pID is matched against the IDs
    ''' that Reorder last assigned.
    ''' </summary>
    Public Sub Delete(ByVal pID As Integer)

        GetProjectPartnerByID(pID).Order = -1
        Reorder()

    End Sub
    ''' <summary>
    ''' Linear search; returns Nothing when no partner has the ID.
    ''' </summary>
    Public Function GetProjectPartnerByID(ByVal pID As Integer) As sProjectPartner

        Dim lProjectPartner2 As sProjectPartner

        For Each lProjectPartner2 In mProjectPartners
            If lProjectPartner2.ID = pID Then
                Return lProjectPartner2
            End If
        Next lProjectPartner2
        Return Nothing
    End Function
    Public Sub New(ByRef pTPProject As sTPProject)

        mTPProject = pTPProject
    End Sub
    ''' <summary>
    ''' Asks each partner to drop entries whose stage is missing or has Order -1.
    ''' </summary>
    Public Sub Clean()

        Dim lProjectPartner As sProjectPartner

        If mProjectPartners Is Nothing = False Then

            For Each lProjectPartner In mProjectPartners
                lProjectPartner.Clean()
            Next lProjectPartner

        End If
    End Sub
    ''' <summary>
    ''' Adds each partner's already-rounded cost, then rounds the sum again.
    ''' </summary>
    Public Function Cost() As Double

        Dim lProjectPartner As sProjectPartner
        Dim lCost As Double

        If mProjectPartners Is Nothing = False Then

            For Each lProjectPartner In mProjectPartners

                lCost = lCost + lProjectPartner.Cost()

            Next lProjectPartner
        End If

        Cost = FormatNumber(lCost, 2)

    End Function
    Public Function Hours() As Double

        Dim lProjectPartner As sProjectPartner
        Dim lHours As Double

        If mProjectPartners Is Nothing = False Then
            For Each lProjectPartner In mProjectPartners
                lHours = lHours + lProjectPartner.Hours
            Next lProjectPartner
        End If

        Hours = FormatNumber(lHours, 2)
    End Function
    ''' <summary>
    ''' Adds each partner's share for one stage; each partner finds its entry by the stage's ID.
    ''' </summary>
    Public Function Hours(ByRef pStage As sStage) As Double

        Dim lProjectPartner As sProjectPartner
        Dim lHours As Double

        If mProjectPartners Is Nothing = False Then
            For Each lProjectPartner In mProjectPartners
                lHours = lHours + lProjectPartner.Hours(pStage)
            Next lProjectPartner
        End If

        Hours = FormatNumber(lHours, 2)
    End Function
	''' <summary>
	''' Repoints every partner that uses pSkill2 to pSkill1, comparing skillsets by reference.
	''' </summary>
	Public Sub MergeSkillSets(ByRef pSkill1 As sSkillset, ByRef pSkill2 As sSkillset)

		Dim lCount As Integer

		If mProjectPartners Is Nothing = False Then
			For lCount = 0 To mProjectPartners.Length - 1
				If mProjectPartners(lCount).mSkillset Is pSkill2 Then
					mProjectPartners(lCount).mSkillset = pSkill1
				End If
			Next lCount
		End If
	End Sub
End Class
