''' <summary>
''' Stands in for Excel, which these machines lack. CreateObject("Excel.Application") makes this
''' class. It keeps the cells in memory as they are written; when the application is made visible,
''' every sheet of every workbook is written as tab-separated text to a file in the temporary
''' folder, and the file's path is printed on standard output.
''' </summary>
Public Class Application

    Private mVisible As Boolean
    Private mWorkbooks As New Workbooks()

    Public UserControl As Boolean
    Public DisplayAlerts As Boolean = True

    Public ReadOnly Property Workbooks() As Workbooks
        Get
            Return mWorkbooks
        End Get
    End Property

    ''' <summary>The active sheet of the workbook added last.</summary>
    Public ReadOnly Property ActiveSheet() As Worksheet
        Get
            Return mWorkbooks.mList(mWorkbooks.mList.Count - 1).ActiveSheet
        End Get
    End Property

    Public Property Visible() As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value
            If value Then WriteFile()
        End Set
    End Property

    ''' <summary>Closes every workbook unwritten, as Excel does when it quits without alerts.</summary>
    Public Sub Quit()
        mWorkbooks.mList.Clear()
    End Sub

    Private Sub WriteFile()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExcelStandIn_" & Now.ToString("yyyyMMdd_HHmmss_") & Guid.NewGuid().ToString("N").Substring(0, 8) & ".txt")
        Using w As New IO.StreamWriter(path)
            w.WriteLine("This file stands in for Excel: it holds the cells the program wrote, one sheet after another, one row a line, columns separated by tabs.")
            For Each book As Workbook In mWorkbooks.mList
                For Each sheet As Worksheet In book.mSheets
                    w.WriteLine()
                    w.WriteLine("Workbook " & (mWorkbooks.mList.IndexOf(book) + 1) & ", sheet: " & sheet.Name)
                    sheet.Write(w)
                Next
            Next
        End Using
        Console.WriteLine(path)
    End Sub

End Class

Public Class Workbooks

    Friend mList As New List(Of Workbook)

    Public Function Add() As Workbook
        Dim book As New Workbook()
        mList.Add(book)
        Return book
    End Function

End Class

''' <summary>A new workbook holds Sheet1 to Sheet3, the first one active.</summary>
Public Class Workbook

    Friend mSheets As New List(Of Worksheet)
    Friend mActive As Worksheet
    Private mSheetsCollection As Sheets

    Public Sub New()
        For i As Integer = 1 To 3
            mSheets.Add(New Worksheet(Me, "Sheet" & i))
        Next
        mActive = mSheets(0)
        mSheetsCollection = New Sheets(Me)
    End Sub

    Public ReadOnly Property ActiveSheet() As Worksheet
        Get
            Return mActive
        End Get
    End Property

    Public ReadOnly Property Sheets() As Sheets
        Get
            Return mSheetsCollection
        End Get
    End Property

End Class

Public Class Sheets
    Implements IEnumerable

    Private mBook As Workbook
    Private mAdded As Integer = 3

    Friend Sub New(ByVal book As Workbook)
        mBook = book
    End Sub

    ''' <summary>Inserts a new sheet before the active one and makes it active.</summary>
    Public Function Add() As Worksheet
        mAdded += 1
        Dim sheet As New Worksheet(mBook, "Sheet" & mAdded)
        Dim index As Integer = mBook.mSheets.IndexOf(mBook.mActive)
        mBook.mSheets.Insert(index, sheet)
        mBook.mActive = sheet
        Return sheet
    End Function

    ''' <summary>Walks a copy of the list, so a sheet may be deleted inside the loop.</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mBook.mSheets.ToArray().GetEnumerator()
    End Function

End Class

Public Class Worksheet

    Private mBook As Workbook
    Private mCells As New Dictionary(Of Long, Object)
    Private mRows As Integer
    Private mCols As Integer

    Public Name As String

    Friend Sub New(ByVal book As Workbook, ByVal sheetName As String)
        mBook = book
        Name = sheetName
    End Sub

    ''' <summary>
    ''' Cells(row, column) = value sets the cell; Cells(row, column).Value reads or sets it
    ''' through a Range.
    ''' </summary>
    Public Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
        Get
            Return New Range(Me, row, column)
        End Get
        Set(ByVal value As Object)
            SetCell(row, column, value)
        End Set
    End Property

    Friend Function GetCell(ByVal row As Integer, ByVal column As Integer) As Object
        Dim value As Object = Nothing
        mCells.TryGetValue(CLng(row) * 100000 + column, value)
        Return value
    End Function

    Friend Sub SetCell(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
        mCells(CLng(row) * 100000 + column) = value
        If row > mRows Then mRows = row
        If column > mCols Then mCols = column
    End Sub

    Public Sub Delete()
        mBook.mSheets.Remove(Me)
        If mBook.mActive Is Me Then
            If mBook.mSheets.Count > 0 Then mBook.mActive = mBook.mSheets(0) Else mBook.mActive = Nothing
        End If
    End Sub

    Friend Sub Write(ByVal w As IO.TextWriter)
        For row As Integer = 1 To mRows
            Dim line As New Text.StringBuilder()
            For column As Integer = 1 To mCols
                If column > 1 Then line.Append(vbTab)
                Dim value As Object = GetCell(row, column)
                If value IsNot Nothing Then line.Append(CStr(value).Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " "))
            Next
            w.WriteLine(line.ToString().TrimEnd(CChar(vbTab)))
        Next
    End Sub

End Class

Public Class Range

    Private mSheet As Worksheet
    Private mRow As Integer
    Private mColumn As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer)
        mSheet = sheet
        mRow = row
        mColumn = column
    End Sub

    Public Property Value() As Object
        Get
            Return mSheet.GetCell(mRow, mColumn)
        End Get
        Set(ByVal v As Object)
            mSheet.SetCell(mRow, mColumn, v)
        End Set
    End Property

End Class
