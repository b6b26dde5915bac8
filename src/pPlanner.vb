' Shows a planner's programs as a vertical stack of ccProgramRow controls inside mPanel, and
' passes each row's click and removal requests on as this panel's OpenPanel and RemoveProgram
' events. LoadPlanner stores the planner and sets mIsLoaded, which PopulatePanel needs before it
' builds any rows. Rows are placed by the shared mPoint cursor, which RemoveProgramsFromPanel
' resets, so a rebuild must remove rows before populating, as RePopulatePanel does after the add
' dialog closes.
Imports System.ComponentModel

Public Class pPlanner
    Implements ITPPanel
    Friend mPlanner As sCydetecPlanner
    Friend mIsLoaded As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Delegate Sub RemoveProgramEventHandler(ByVal pName As String)
    Public Event RemoveProgram As RemoveProgramEventHandler

    Public Sub New(ByRef pPlanner As sCydetecPlanner)
        MyClass.New()
        LoadPlanner(pPlanner)
    End Sub

    ''' <summary>
    ''' A Nothing planner is still stored, and the user then sees two message boxes: this one and
    ''' the not-loaded one from PopulatePanel.
    ''' </summary>
    Public Sub LoadPlanner(ByRef pPlanner As sCydetecPlanner)
        If pPlanner Is Nothing = True Then
            MsgBox("You passed in an empty sCydetecPlanner object.")
            mIsLoaded = False
        Else
            mIsLoaded = True
        End If
        mPlanner = pPlanner
        PopulatePanel()
    End Sub

    Public Sub Close() Implements ITPPanel.Close
        mIsLoaded = False
    End Sub

    Public Sub Display() Implements ITPPanel.Display

    End Sub

    Public Event OpenPanel(ByVal pType As ITPPanel.PanelType, ByRef pObj As Object) Implements ITPPanel.OpenPanel

    Friend mPoint As System.Drawing.Point
    Public Sub PopulatePanel()
        If mIsLoaded = False Then
            MsgBox("You are not yet loaded...")
            Exit Sub
        End If
        If mPlanner Is Nothing = True Or mPlanner.mPrograms Is Nothing = True Then
            Exit Sub
        End If

        For Each lProgram As sTPProgram In mPlanner.mPrograms
            AddProgramToPanel(lProgram)
        Next
    End Sub

    ''' <summary>
    ''' Each row goes at the current mPoint, which then moves down by that row's height, so rows 30
    ''' high land at Y 0, 30 and 60.
    ''' </summary>
    Public Sub AddProgramToPanel(ByRef pProgram As sTPProgram)
        Dim nPanel As New ccProgramRow
        nPanel.LoadProgram(pProgram)
        nPanel.Location = mPoint
        mPoint.Y = mPoint.Y + nPanel.Height
        nPanel.Visible = True
        AddHandler nPanel.ClickProgram, AddressOf HandleProgramChange
        AddHandler nPanel.RemoveProgram, AddressOf HandleProgramRemoval
        mPanel.Controls.Add(nPanel)
    End Sub

    Public Sub HandleProgramChange(ByRef pProgram As sTPProgram)
        RaiseEvent OpenPanel(ITPPanel.PanelType.Program, pProgram)
    End Sub

    Public Sub HandleProgramRemoval(ByVal pName As String)
        RaiseEvent RemoveProgram(pName)
    End Sub

    Private Sub mAddProgram_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mAddProgram.LinkClicked
        Dim nAdd As New fProgramAdd(mPlanner)
        nAdd.ShowDialog()
        nAdd.Dispose()
        'Call to RePopulatePanel
        RePopulatePanel()
    End Sub

    Public Sub RePopulatePanel()
        RemoveProgramsFromPanel()
        PopulatePanel()
    End Sub

    Public Sub UpdateTotals()
        For Each nCont As Object In mPanel.Controls
            If TypeOf nCont Is ccProgramRow Then
                CType(nCont, ccProgramRow).UpdateLabels()
            End If
        Next
    End Sub

    Public Sub AutoSize(ByVal pWid As Long, ByVal pHeight As Long) Implements ITPPanel.AutoSize
        Height = pHeight
        Width = pWid
    End Sub

    Public Sub RemoveProgramsFromPanel()
        ' Counts down because Dispose takes the control out of the collection, which would shift
        ' the later indices under a forward loop; resetting mPoint lets the next populate start at
        ' the top.
        For i As Integer = mPanel.Controls.Count - 1 To 0 Step -1
            If TypeOf mPanel.Controls(i) Is ccProgramRow Then mPanel.Controls(i).Dispose()
        Next
        mPoint = New System.Drawing.Point(0, 0)
    End Sub

    ''' <summary>
    ''' After this, PopulatePanel refuses to run until LoadPlanner is called again.
    ''' </summary>
    Public Sub Unload()
        RemoveProgramsFromPanel()
        mPlanner = Nothing
        mIsLoaded = False
    End Sub


End Class
