' Holds the list of programs and moves it to and from an XML file. Save writes a CydetecPlanner
' root stamped with the version, and each sTPProgram appends its own Program element under it.
' Load reads the file back, builds one sTPProgram per Program element and appends it through
' AddProgram. RemoveProgram and IsProgramNameOk match programs by their mName field.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Xml
Imports System.EventArgs

Public Class sCydetecPlanner
    ''' <summary>
    ''' Nothing until the first program is added; AddProgram then grows it by one slot per program.
    ''' </summary>
    Friend mPrograms() As sTPProgram


    Public Function Version() As String
        Version = sTPConst.Version
    End Function

    Public Sub New()
    End Sub

    ''' <summary>
    ''' File layout is the XML declaration, then a CydetecPlanner root carrying the Version attribute,
    ''' then one Program element per program in array order.
    ''' </summary>
    Public Sub Save(ByVal sPath As String)
        Dim oXML As XmlDocument = New XmlDocument
        Dim eDeclarationVersion As XmlProcessingInstruction = oXML.CreateProcessingInstruction("xml", "version='1.0'")
        oXML.AppendChild(eDeclarationVersion)
        Dim eTP As XmlElement = oXML.CreateElement("CydetecPlanner")
        eTP.SetAttribute("Version", Version)
        eTP = CType(oXML.AppendChild(eTP), XmlElement)
        Dim pProgram As sTPProgram
        If mPrograms IsNot Nothing Then
            For Each pProgram In mPrograms
                pProgram.Save(oXML, eTP)
            Next
        End If

        oXML.Save(sPath)
        eDeclarationVersion = Nothing
        oXML = Nothing
        pProgram = Nothing
        eTP = Nothing
    End Sub

    ''' <summary>
    ''' Appends to any programs already held rather than replacing them. Any exception, such as a
    ''' missing file, bad XML or no CydetecPlanner root, shows the message and returns False.
    ''' Programs added before the failure stay in mPrograms.
    ''' </summary>
    Public Function Load(ByVal pPath As String) As Boolean
        Dim oXML As XmlDocument
        Dim eTP As XmlElement
        Dim eProgram As XmlElement
        Dim nPrograms As XmlNodeList
        Dim nProgram As XmlNode
        Dim pProgram As sTPProgram
        Dim vE As Exception
        Try
            oXML = New XmlDocument
            oXML.Load(pPath)
            nProgram = oXML.SelectSingleNode("//CydetecPlanner")
            eTP = CType(nProgram, XmlElement)

            ' "//Program" searches the whole document, not just the direct children of
            ' CydetecPlanner.
            nPrograms = eTP.SelectNodes("//Program")
            For Each nProgram In nPrograms
                eProgram = CType(nProgram, XmlElement)
                pProgram = New sTPProgram(Me)
                pProgram.Load(eProgram)
                AddProgram(pProgram)
            Next

            oXML = Nothing
            eTP = Nothing
            eProgram = Nothing
            nProgram = Nothing
            nPrograms = Nothing
        Catch vE
            MsgBox(vE.ToString)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' The Nothing case and the zero-length case both start a one-slot array. Otherwise ReDim
    ''' Preserve adds one slot, and the program goes into the new last slot.
    ''' </summary>
    Public Sub AddProgram(ByRef pProgram As sTPProgram)
        If (mPrograms Is Nothing) Then
            ReDim mPrograms(0)
            mPrograms(0) = pProgram
        Else
            If (mPrograms.Length = 0) Then
                ReDim mPrograms(0)
                mPrograms(0) = pProgram
            Else
                ReDim Preserve mPrograms(mPrograms.Length)
                mPrograms(mPrograms.Length - 1) = pProgram
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies every program whose name differs into an array one slot shorter, so exactly one
    ''' program named pName is expected. When that program was the only one, the result is an empty
    ''' array, which AddProgram's Length = 0 branch handles.
    ''' </summary>
    Public Sub RemoveProgram(ByVal pName As String)
        Dim pPrograms(mPrograms.Length - 2) As sTPProgram
        Dim vIndex As Integer = 0

        Dim pPpgm As sTPProgram
        For Each pPpgm In mPrograms
            If (pPpgm.mName <> pName) Then
                pPrograms(vIndex) = pPpgm
                vIndex = vIndex + 1
            End If
        Next
        mPrograms = pPrograms
    End Sub
    ''' <summary>
    ''' Returns False when another program already uses pName. Passing the program being renamed
    ''' lets it keep its own name: with programs A and B, IsProgramNameOk("A", A) is True, while
    ''' IsProgramNameOk("A", B) and IsProgramNameOk("A") are False.
    ''' </summary>
    Public Function IsProgramNameOk(ByVal pName As String, Optional ByRef pProgram As sTPProgram = Nothing) As Boolean
        Dim vProgram As sTPProgram
        If Not (mPrograms Is Nothing) Then
            For Each vProgram In mPrograms
                If (vProgram.mName = pName) Then
                    If (pProgram Is Nothing) Then Return False
                    If Not (pProgram Is vProgram) Then Return False
                End If
            Next
        End If
        Return True
    End Function

End Class
