' Holds the calculation-basis choices, each pairing a display name with a Type value; the
' constructor supplies two built-in entries and Load replaces the whole list from an XML file.
Option Strict On

Imports System.Linq
Imports System.Xml
Imports System.Xml.XPath

Public Class sCalcBasis

	Public Enum Type
		FTE = 0
		WorkProduct = 1
	End Enum

	Private m_Name As String
	''' <summary>
	''' Returning the name means anything that formats the object as text shows its display name.
	''' </summary>
	Public Overrides Function ToString() As String
		Return m_Name
	End Function

	Public Property Name() As String
		Get
			Return m_Name
		End Get
		Set(ByVal value As String)
			m_Name = value
		End Set
	End Property

	Private m_Enum As Type
	Public Property ID() As Type
		Get
			Return m_Enum
		End Get
		Set(ByVal value As Type)
			m_Enum = value
		End Set
	End Property

End Class


Public Class sCalcBasiss

	Private m_CalcBasiss() As sCalcBasis
	Public ReadOnly Property Types() As sCalcBasis()
		Get
			Return m_CalcBasiss
		End Get
	End Property

	Public Sub Load(ByVal sFileName As String)
		Dim xmldoc As New XmlDocument
		Dim xmlnode As XmlNode
		Dim xmlelem As XmlElement

		' With no resolver, external DTDs or entities the file references are not fetched.
		xmldoc.XmlResolver = Nothing
		xmldoc.Load(sFileName)

		Dim i As Integer
		Dim xmlnodelist As XmlNodeList

		xmlnodelist = xmldoc.SelectNodes("//CalcBasiss//CalcBasis")
		' The upper bound is Count - 1, so a file with no matches leaves an empty array rather
		' than the defaults.
		ReDim m_CalcBasiss(xmlnodelist.Count - 1)
		i = 0
		For Each xmlnode In xmlnodelist
			xmlelem = DirectCast(xmlnode, XmlElement)
			m_CalcBasiss(i) = New sCalcBasis()
			m_CalcBasiss(i).Name = xmlelem.GetAttribute("Name")
			' Enum.Parse accepts a member name such as "FTE" or a number such as "1"; a missing or
			' unknown name throws.
			m_CalcBasiss(i).ID = DirectCast([Enum].Parse(GetType(sCalcBasis.Type), xmlelem.GetAttribute("ID")), sCalcBasis.Type)
			i += 1
		Next

	End Sub

	Public Sub New()
		ReDim m_CalcBasiss(1)
		m_CalcBasiss(0) = New sCalcBasis()
		m_CalcBasiss(1) = New sCalcBasis()

		m_CalcBasiss(0).Name = "FTE Based"
		m_CalcBasiss(0).ID = sCalcBasis.Type.FTE

		m_CalcBasiss(1).Name = "Work Product Based"
		m_CalcBasiss(1).ID = sCalcBasis.Type.WorkProduct
	End Sub

End Class
