' Builds a table of work products for one work stream from tab-separated text, checks every row
' against the project's activities, complexities and skill sets, and then creates the work
' products on that work stream. The constructor that takes a work stream must be used: it stores
' the work stream before MyInit, and SetDataSource reads that work stream to build mDataTable with
' four fixed columns plus one per stage. Text reaches the table through PasteMetaFile, from a drop
' onto mGrid or from the paste button, and each line becomes a row via AddRow. ValidateFormat
' marks bad rows with RowError, and mImport_Click imports only rows whose RowError is empty. It
' then reloads the owner's project panel and closes. Messages for the user go to the owner's
' tooltip title through ShowHelpTip.
Partial Class fWPImport

    ''' <summary>
    ''' Table bound to mGrid. SetDataSource creates it, PasteMetaFile may add columns to it,
    ''' ValidateFormat and mImport_Click read its cells by position, and it is set to Nothing when
    ''' the form closes.
    ''' </summary>
    Friend mDataTable As System.Data.DataTable
    Friend mWorkStream As sWorkstream
    ''' <summary>
    ''' Set by the Load handler when the work stream already has work products, so that
    ''' mImport_Click asks whether to add to them or overwrite them.
    ''' </summary>
    Friend mHasWorkProducts As Boolean = False

    ''' <summary>
    ''' Builds only the controls. The work stream overload calls this first and then supplies the
    ''' work stream that SetDataSource and the Load handler dereference.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Layout is suspended while columns are added and the grid is bound. ResumeLayout(False)
    ''' resumes layout without forcing an immediate layout pass.
    ''' </summary>
    Protected Sub MyInit()
        Me.SuspendLayout()
        Me.SetDataSource()
        Me.ResumeLayout(False)
    End Sub
    Public Sub New(ByRef pWorkstream As sWorkstream)
        Me.New()
        ' mWorkStream has to be assigned before MyInit, because SetDataSource walks this work
        ' stream's project stages.
        mWorkStream = pWorkstream
        Me.mWorkStreamName.Text = pWorkstream.Name
        MyInit()
    End Sub
    ''' <summary>
    ''' Columns 0 to 3 are Name, Activity, Complexity and Default Skill Set, and ValidateFormat and
    ''' mImport_Click rely on these positions. They are followed by one column per stage in the
    ''' order the stage collection enumerates, so two stages named Design and Build become columns 4
    ''' and 5.
    ''' </summary>
    Protected Sub SetDataSource()
        Dim pTable As New DataTable
        Dim pColumn As DataColumn
        mDataTable = pTable
        'Work Products data source
        'name
        pColumn = New DataColumn
        pColumn.AllowDBNull = False
        pColumn.ColumnMapping = System.Data.MappingType.SimpleContent
        pColumn.ColumnName = "Name"
        pTable.Columns.Add(pColumn)
        pColumn = Nothing
        'activity
        pColumn = New DataColumn
        pColumn.ColumnName = "Activity"
        pColumn.AllowDBNull = False
        pColumn.ColumnMapping = System.Data.MappingType.Attribute
        pTable.Columns.Add(pColumn)
        pColumn = Nothing
        'complexity
        pColumn = New DataColumn
        pColumn.AllowDBNull = False
        pColumn.ColumnMapping = System.Data.MappingType.Attribute
        pColumn.ColumnName = "Complexity"
        pTable.Columns.Add(pColumn)
        pColumn = Nothing
        'default skill set
        pColumn = New DataColumn
        pColumn.AllowDBNull = False
        pColumn.ColumnMapping = System.Data.MappingType.Attribute
        pColumn.ColumnName = "Default Skill Set"
        pColumn.Caption = "Default Skill Set"
        pTable.Columns.Add(pColumn)
        'for each stage, there should be a column for the stage name (labled).  we're not provisioning stage specific WP info via import, just the declaration of a WP (name, activity, complexity, default skill set)
        Dim pStage As sStage
        ' Stage columns allow DBNull because a blank stage cell means the row sets no stage skill
        ' set. Two stages with the same name would make Columns.Add throw, since column names must
        ' be unique within a table.
        For Each pStage In Me.mWorkStream.mWorkstreams.mTPProject.Stages.Stages
            pColumn = Nothing
            pColumn = New DataColumn
            pColumn.AllowDBNull = True
            pColumn.ColumnMapping = System.Data.MappingType.Attribute
            pColumn.ColumnName = pStage.Name
            pColumn.Caption = pStage.Name
            pTable.Columns.Add(pColumn)
        Next
        pStage = Nothing

        Dim pDataSet As New DataSet
        pDataSet.DataSetName = "Work Products"
        Dim pTables As DataTableCollection = pDataSet.Tables
        ' The DataSet only holds the table. The table stays alive through mDataTable and the
        ' grid's DataSource.
        pTables.Add(pTable)
        Me.mGrid.AllowDrop = True
        Me.mGrid.DataSource = pTable
        pDataSet = Nothing
        pTables = Nothing
        pColumn = Nothing
        pTable = Nothing
    End Sub

    ''' <summary>
    ''' The metafile format is tested first, so data that carries both formats takes the paste path
    ''' rather than the file path.
    ''' </summary>
    Protected Sub DoDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles mGrid.DragDrop
        If e.Data.GetDataPresent(DataFormats.EnhancedMetafile, True) Then
            Me.PasteMetaFile(DirectCast(e.Data, DataObject))
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop, True) Then
            Me.PasteExcelFile(DirectCast(e.Data, DataObject))
        End If
    End Sub
    ''' <summary>
    ''' Reads no file. It only tells the user that dropping a file is not supported.
    ''' </summary>
    Public Sub PasteExcelFile(ByRef pData As System.Windows.Forms.DataObject)
        If pData.GetDataPresent(DataFormats.FileDrop, True) Then
            MsgBox("It doesn't work yet to drag and drop an Excel file.  Please contact NORDERIO Group if you would like this functionality.")
        End If
    End Sub
    ''' <summary>
    ''' Needs both the EnhancedMetafile and Text formats, but only the text is parsed: lines are
    ''' split on vbNewLine and cells on tabs. The first line must begin with the four fixed headers.
    ''' For example, the header "Name&lt;tab&gt;Activity&lt;tab&gt;Complexity&lt;tab&gt;Default
    ''' Skill Set&lt;tab&gt;Design" adds a Design column if the table lacks one.
    ''' </summary>
    Public Sub PasteMetaFile(ByRef pData As System.Windows.Forms.DataObject)
        'this code will accept a selection of data in Excel 2003
        If pData.GetDataPresent(DataFormats.EnhancedMetafile, True) Then
            If pData.GetDataPresent(DataFormats.Text, True) Then
                Dim s As String = CType(pData.GetData(DataFormats.Text, True), String)
                Dim ss() As String = Split(s, vbNewLine)
                Dim sss() As String = Split(ss(0), vbTab)
                ' A header with fewer than four cells makes the indexing throw. Or evaluates every
                ' operand, so the Catch shows the same format message instead.
                Try
                    If sss(0) <> "Name" Or sss(1) <> "Activity" Or sss(2) <> "Complexity" Or sss(3) <> "Default Skill Set" Then ShowHelpTip("Import is not in the correct format.  See Help for details on how to import work products.") : Exit Sub
                Catch ex As Exception
                    ShowHelpTip("Import is not in the correct format.  See Help for details on how to import work products." & vbCrLf & "Error: " & Err.Description) : Exit Sub
                End Try
                'add new columns to the datatable for any new stages picked up since the user first picked import work products
                Dim c As DataColumn
                ' This adds a column for each header cell from index 4 onward. The loop only ends
                ' when something throws, normally when the index runs past the last header cell.
                ' Header names already in the table are skipped, so later new stage names are
                ' still added.
                Try
                    Dim i As Short = 4
                    While True
                        'add a new column to the data for each header name in case anything has changed
                        Dim ColumnName As String
                        ColumnName = sss(i)
                        If Not Me.mDataTable.Columns.Contains(ColumnName) Then
                            c = New DataColumn(ColumnName)
                            c.ColumnMapping = System.Data.MappingType.Attribute
                            Me.mDataTable.Columns.Add(c)
                        End If
                        c = Nothing
                        i = i + 1
                    End While
                Catch ex As Exception
                End Try
                ' Every non-blank line is visited, including the header at ss(0). Any line whose
                ' first three cells match the header is skipped, so repeated header rows are
                ' ignored. A line with fewer than three cells throws here, outside any Try.
                For Each s In ss
                    If Trim(s) <> "" Then
                        sss = Split(s, vbTab)
                        'check for headers
                        If sss(0) = "Name" And sss(1) = "Activity" And sss(2) = "Complexity" Then GoTo loopEnd
                        ' A failing line stops the paste, but earlier lines stay loaded. If the
                        ' third of five data lines fails, two rows remain in the grid.
                        If Not Me.AddRow(sss) = True Then ShowHelpTip("Import is not in the correct format.  See Help for details on how to import work products.") : Exit Sub
                    End If
loopEnd:
                Next

            End If
        End If
    End Sub
    ''' <summary>
    ''' LoadDataRow fills columns by position. The table has no primary key, so each call adds a new
    ''' row, and passing True accepts it, which leaves it Unchanged. Passing more values than the
    ''' table has columns makes it throw, so the method returns False.
    ''' </summary>
    Protected Function AddRow(ByVal obj() As Object) As Boolean
        Try
            mDataTable.BeginLoadData()
            mDataTable.LoadDataRow(obj, True)
            mDataTable.EndLoadData()
        Catch ex As Exception
            ' EndLoadData is also called on failure so that the table does not stay in load mode
            ' with notifications and constraints suspended. A second failure is ignored.
            Try
                mDataTable.EndLoadData()
            Catch
            End Try
            obj = Nothing
            Return False
        End Try
        obj = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Effect stays None for any other data, so the grid refuses the drop and DoDragDrop is never
    ''' raised for it.
    ''' </summary>
    Protected Sub DoDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles mGrid.DragEnter
        If (e.Data.GetDataPresent(DataFormats.EnhancedMetafile, True) Or e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    Protected Sub DoDragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles mGrid.DragOver
    End Sub
    Protected Sub DoDragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mGrid.DragLeave
    End Sub
    ''' <summary>
    ''' Messages only reach an owner of type fCydetecPlanner, as its tooltip title. With any other
    ''' owner they are dropped.
    ''' </summary>
    Protected Sub ShowHelpTip(ByVal s As String)
        If TypeOf Me.Owner Is fCydetecPlanner Then
            Dim f As fCydetecPlanner = Me.Owner
            f.mToolTip.ToolTipTitle = s
            f = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reloads the owner's work product box for this work stream. If the panel cannot be read, the
    ''' exception text is shown and nothing is reloaded. An owner of any other type is left alone.
    ''' </summary>
    Protected Sub RefreshMainForm()
        'refresh any of the Project Panel information
        If TypeOf Me.Owner Is fCydetecPlanner Then
            Dim p As pProject
            Try
                p = DirectCast(Me.Owner, fCydetecPlanner).mPanelProject
            Catch ex As Exception
                MsgBox(ex.ToString)
                Exit Sub
            End Try
            p.LoadBox(sTPConst.BoxType.WORKPRODUCT, Me.mWorkStream)
            p = Nothing
        End If
    End Sub

    Public Sub fWPImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.mGrid.AllowDrop = True
        Dim pWorkProducts() As sWorkProduct = Me.mWorkStream.GetWorkProducts
        ' GetWorkProducts may return Nothing or an empty array, and both count as having no work
        ' products.
        If Not pWorkProducts Is Nothing AndAlso pWorkProducts.Length > 0 Then Me.ShowHelpTip("Some work products already exist for this work stream.  When confirming the import, you will be prompted whether to overwrite existing work products, or to add to (or you can cancel).  Overwriting loses all work product data for this work stream.") : mHasWorkProducts = True
    End Sub
    Public Sub fWPImport_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        mDataTable = Nothing
        mWorkStreamName = Nothing
        ' An empty title clears the owner's tooltip, so messages from this form do not stay behind
        ' after it closes.
        ShowHelpTip("")
    End Sub
    ''' <summary>
    ''' Checks each row that is not deleted and joins the names of all its bad columns into one
    ''' RowError, which the grid shows as an error icon. A row with an empty name and an unknown
    ''' complexity gets "The following columns are incorrect: Name, Complexity". Passing rows get an
    ''' empty RowError, which mImport_Click requires. Returns False, with a message, if any row
    ''' failed.
    ''' </summary>
    Protected Function ValidateFormat() As Boolean
        'format columns:
        'name; activity; complexity; default skill set; stage1; stage2; etc


        Dim ValidationError As Boolean = False
        Dim ColumnError As Boolean = False
        Dim c As DataRow
        For Each c In mDataTable.Rows
            If c.RowState <> DataRowState.Deleted Then
                Try
                    Dim Activity As sWorkProducts.Activity = sWorkProducts.Activity.Create
                    Dim Name As String = Nothing
                    Dim Complexity As sWorkProducts.Complexity = sWorkProducts.Complexity.High
                    Dim DefaultSkillSet As sSkillset = Nothing
                    Dim ColumnsError As String = ""
                    ColumnError = False

                    ' A DBNull name cannot convert to String, so such a row falls to the outer
                    ' Catch and gets the generic error.
                    Name = c.Item(0)
                    If Trim(Name) = "" Then ColumnError = True : If Trim(Name) = "" Then ColumnsError = "Name"
                    Try
                        Activity = sWorkProducts.TransformActivity(c.Item(1))
                    Catch ex As Exception
                        ColumnError = True
                        If ColumnsError = "" Then ColumnsError = "Activity" Else ColumnsError = ColumnsError & ", Activity"
                    End Try
                    Try
                        Complexity = sWorkProducts.TransformComplexity(c.Item(2))
                    Catch ex As Exception
                        ColumnError = True
                        If ColumnsError = "" Then ColumnsError = "Complexity" Else ColumnsError = ColumnsError & ", Complexity"
                    End Try
                    Try
                        DefaultSkillSet = Me.mWorkStream.mWorkstreams.mTPProject.Skillsets.TransformSkillset(c.Item(3))
                    Catch ex As Exception
                        ColumnError = True
                        If ColumnsError = "" Then ColumnsError = "Default Skill Set" Else ColumnsError = ColumnsError & ", Default Skill Set"
                    End Try
                    ' TransformSkillset can also return Nothing without throwing, and that counts
                    ' as an error as well.
                    If IsNothing(DefaultSkillSet) Then ColumnError = True : If ColumnsError = "" Then ColumnsError = "Default Skill Set" Else ColumnsError = ColumnsError & ", Default Skill Set"
                    If c.ItemArray.Length > 4 Then
                        Dim i As Integer = 4
                        Dim Skillset As sSkillset = Nothing
                        ' A stage cell that is blank or DBNull passes. A non-blank cell fails if
                        ' the transform throws or yields Nothing, and it is reported by its
                        ' zero-based column index, so the first stage column appears as "column
                        ' 4".
                        While i < (c.ItemArray.Length)
                            'check skillsets on all columns, if any write errors, reset ColumnError
                            Try
                                Skillset = Me.mWorkStream.mWorkstreams.mTPProject.Skillsets.TransformSkillset(c.Item(i))
                            Catch ex As Exception
                                ColumnError = True : If ColumnsError = "" Then ColumnsError = "Stage Skill Set (column " & i & ")" Else ColumnsError = ColumnsError & ", Stage Skill Set (column " & i & ")"
                            End Try

                            If Not c.Item(i) Is Nothing And Not TypeOf c.Item(i) Is System.DBNull Then
                                If "" & Trim(c.Item(i)) <> "" Then
                                    If IsNothing(Skillset) Then ColumnError = True : If ColumnsError = "" Then ColumnsError = "Stage Skill Set (column " & i & ")" Else ColumnsError = ColumnsError & ", Stage Skill Set (column " & i & ")"
                                End If
                            End If
                            i += 1
                        End While
                    End If
                    ' Jumping to loopEnd skips the line that clears RowError, so the error stays
                    ' on the row.
                    If ColumnError = True Then ValidationError = True : c.RowError = "The following columns are incorrect: " & ColumnsError : GoTo loopEnd
                    c.RowError = ""
                Catch ex As Exception
                    ValidationError = True
                    ShowHelpTip("!! One or more rows has incorrect formatting.")
                    c.RowError = "Unknown Error.  Please contact NORDERIO Group support for assistance."
                End Try
            End If
loopEnd:
        Next
        c = Nothing
        If ValidationError = True Then
            MsgBox("One or more rows cannot be imported.  Please hover over the red exclamation mark for the problem rows to fix the issues.", MsgBoxStyle.Information, "Validation")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' No work product is written unless every row validates. Yes keeps the existing work products,
    ''' No deletes all of them first, and Cancel leaves everything unchanged. AddWorkProduct runs
    ''' before the stage cells are read, so a work product whose later stage cell throws has already
    ''' been added.
    ''' </summary>
    Private Sub mImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mImport.Click
        If Me.ValidateFormat Then
            'check if workproducts exist already
            If mHasWorkProducts Then
                'need to ask to overwrite existing work products
                Select Case MsgBox("Would you like to add to existing work products [Yes] for this work stream, or overwrite the existing work products [No]?", MsgBoxStyle.YesNoCancel, "Add?")
                    Case MsgBoxResult.Yes
                        'add
                    Case MsgBoxResult.No
                        'overwrite
                        Me.mWorkStream.DeleteWorkProducts()
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select
            End If
            Dim pRow As DataRow
            Dim RowsFailed As Boolean = False
            For Each pRow In mDataTable.Rows
                If pRow.RowError = "" And pRow.RowState <> DataRowState.Deleted Then

                    Dim Activity As sWorkProducts.Activity
                    Dim Complexity As sWorkProducts.Complexity
                    Dim DefaultSkillSet As sSkillset
                    Dim Name As String
                    ' Passed as Nothing. The stage skill sets are applied afterwards, through the
                    ' returned work product.
                    Dim StageSkillsets() As String = Nothing
                    Try
                        Name = pRow.Item(0)
                        Activity = sWorkProducts.TransformActivity(pRow.Item(1))
                        Complexity = sWorkProducts.TransformComplexity(pRow.Item(2))
                        DefaultSkillSet = Me.mWorkStream.mWorkstreams.mTPProject.Skillsets.TransformSkillset(pRow.Item(3))

                        Dim pWP As sWorkProduct = Me.mWorkStream.AddWorkProduct(Name, Activity, Complexity, DefaultSkillSet, StageSkillsets)
                        'now need to add stage workproducts
                        If pRow.ItemArray.Length > 4 Then
                            ' Column i + 4 maps to the stage GetStageByOrder(i) returns, so column
                            ' 5 maps to stage order 1.
                            For i As Integer = 0 To pRow.ItemArray.Length - 5
                                If Not TypeOf (pRow(i + 4)) Is System.DBNull Then
                                    If "" & Trim(pRow(i + 4)) <> "" Then
                                        Dim pSkillset As sSkillset = Me.mWorkStream.mWorkstreams.mTPProject.Skillsets.TransformSkillset(pRow(i + 4))
                                        Dim pWS As sWorkProductStage = pWP.GetWorkProductStage(Me.mWorkStream.mWorkstreams.mTPProject.Stages.GetStageByOrder(i))
                                        ' Replaces the skill set in the first entry of that
                                        ' stage's skill set list.
                                        pWS.mSkillsets.mSkillsets(0).mSkillset = pSkillset
                                        pSkillset = Nothing
                                        pWS = Nothing
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        'identify the rows that didn't write correctly
                        ShowHelpTip("!! Some rows failed to create work products.  Please verify that all work products made it in.")
                        RowsFailed = True
                    End Try
                End If
            Next
            pRow = Nothing
            If RowsFailed Then MsgBox("Some rows failed to create work products.  Please verify that all work products made it in.", MsgBoxStyle.Exclamation, "Import")
            ' The owner panel is reloaded before closing, even if some rows failed. Those failures
            ' are reported in a message box before closing.
            Me.RefreshMainForm()
            Me.Close()
        End If
    End Sub

    Private Sub mBtnValidateRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnValidateRows.Click
        ' Runs the same check as importing, updating row errors, but writes nothing.
        If Me.ValidateFormat Then
            MsgBox("Validation Successful!", 64, "Validation")
        End If

    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Me.Close()
    End Sub

    Private Sub mBtnPasteClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnPasteClipboard.Click
        ' The clipboard goes through the same parser as a drop, so it must also hold both the
        ' metafile and text formats.
        Me.PasteMetaFile(Clipboard.GetDataObject)

    End Sub
End Class
