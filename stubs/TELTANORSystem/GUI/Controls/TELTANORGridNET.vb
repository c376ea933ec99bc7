' Stand-in for the vendor framework (TELTANORSystem): the data grid of the vendor's forms.
Imports System.ComponentModel
Imports System.IO
Imports TELTANORSystem.Databases.GLDSYS

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A DataGridView with row/cell helpers addressed by row index, an Editable switch (False =
    ''' ReadOnly; editable cells go into edit mode when entered), CSV output of what it shows
    ''' (OutputGrid), and the account-class layout of the district it is given (GlobalAccountClass,
    ''' used by TELTANORAccountClassColumn cells).
    ''' </summary>
    Public Class TELTANORGridNET
        Inherits DataGridView

        Public Enum GridColumnType
            Standard = 0
            Empty
            TextBox
            DataColumn
            DontAdd
            GrowSized
            qcAllDataGridColumnsStandard
            qgtNone
            SearchGrid
            SimpleGrid
            Vendor
        End Enum

        Public Enum ImportMap
            None = 0
        End Enum

        Private _Editable As Boolean = True
        Private _GlobalAccountClass As New TELTANORAccountClass
        Private _GlobalGLDSYSDistrict As DISTRICT
        Private _LastOutputFile As String
        ''' <summary>True while CellValidating handlers run.</summary>
        Private _ValidatingCell As Boolean
        ''' <summary>Text the Validating handlers of an account-class editing control put in it.</summary>
        Private _EditorText As String

#Region " Designer settings "
        Public Property AllowAddNew As Boolean
        Public Property ChangeCellOnRightClick As Boolean
        Public Property ColumnType As GridColumnType
        Public Property FileSaveLocation As String
        Public Property GridBold As Boolean
        Public Property GrowingCombo As Boolean
        Public Property HeaderBold As Boolean
        Public Property ImportBypassRowsWithDuplicateData As Boolean
        Public Property ImportColumns As Integer
        Public Property ImportMaximumRows As Integer
        Public Property InterceptTabs As Boolean
        Public Property JustCalculateNoOfPages As Boolean
        Public Property Persistence As Boolean
        Public Property PresetNewAccountClassColumnWithWildCards As Boolean
        Public Property SmartCombo As Boolean

        ''' <summary>Font of the cells (DefaultCellStyle.Font).</summary>
        Public Property GridFont As Font
            Get
                Return DefaultCellStyle.Font
            End Get
            Set(value As Font)
                DefaultCellStyle.Font = value
            End Set
        End Property

        ''' <summary>Font of the column headers.</summary>
        Public Property HeaderFont As Font
            Get
                Return ColumnHeadersDefaultCellStyle.Font
            End Get
            Set(value As Font)
                ColumnHeadersDefaultCellStyle.Font = value
            End Set
        End Property

        ''' <summary>Height of new rows.</summary>
        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(value As Integer)
                RowTemplate.Height = value
            End Set
        End Property

        ''' <summary>Cell text wraps (DefaultCellStyle.WrapMode).</summary>
        Public Property WordWrap As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(value As Boolean)
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property
#End Region

        ''' <summary>False makes the grid read-only; True lets its editable cells be edited.</summary>
        Public Property Editable As Boolean
            Get
                Return _Editable
            End Get
            Set(value As Boolean)
                _Editable = value
                [ReadOnly] = Not value
            End Set
        End Property

        ''' <summary>Column index of the current cell; -1 without one.</summary>
        Public ReadOnly Property ColIndex As Integer
            Get
                Return If(CurrentCell Is Nothing, -1, CurrentCell.ColumnIndex)
            End Get
        End Property

        ''' <summary>The full path of the file the last OutputGrid wrote.</summary>
        Public ReadOnly Property LastOutputFile As String
            Get
                Return _LastOutputFile
            End Get
        End Property

#Region " Account class "
        ''' <summary>The account-class layout the grid's account cells are edited with.</summary>
        Public ReadOnly Property GlobalAccountClass As TELTANORAccountClass
            Get
                Return _GlobalAccountClass
            End Get
        End Property

        ''' <summary>The district whose account-class layout GlobalAccountClass takes.</summary>
        Public Property GlobalGLDSYSDistrict As DISTRICT
            Get
                Return _GlobalGLDSYSDistrict
            End Get
            Set(value As DISTRICT)
                _GlobalGLDSYSDistrict = value
                If value Is Nothing Then Return
                With _GlobalAccountClass
                    .FldCount = value.AcNoFields
                    For i As Integer = 0 To value.AcNoFields - 1
                        .FldLen(i) = value.AcFieldLen(i)
                        .FldDelimiter(i) = If(String.IsNullOrEmpty(value.AcFieldDelim(i)), ChrW(0), value.AcFieldDelim(i)(0))
                        .FldNumeric(i) = value.AcFieldType(i) = "N"
                    Next
                    .AcctTitle = value.AcctTitle
                    .Setup()
                End With
            End Set
        End Property
#End Region

#Region " Rows and cells "
        ''' <summary>Appends count empty rows.</summary>
        Public Sub AddRow(Optional count As Integer = 1)
            If count > 0 Then Rows.Add(count)
        End Sub

        Public Sub RemoveRow(rowIndex As Integer)
            Rows.RemoveAt(rowIndex)
        End Sub

        ''' <summary>Removes every row.</summary>
        Public Sub ClearGrid()
            Rows.Clear()
        End Sub

        ''' <summary>Makes rowIndex the current, selected row (its first visible cell) and scrolls to it.</summary>
        Public Sub GoToRow(rowIndex As Integer)
            If rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return
            Dim firstColumn As DataGridViewColumn = ShownColumns().FirstOrDefault()
            If firstColumn IsNot Nothing Then CurrentCell = Rows(rowIndex).Cells(firstColumn.Index)
            Rows(rowIndex).Selected = True
        End Sub

        ''' <summary>Row index of the current cell; -1 without one.</summary>
        Public Function GetCurrentRow() As Integer
            Return If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)
        End Function

        ''' <summary>Value of the cell in column (index or name) and row.</summary>
        Public Function GetCellValue(column As Object, rowIndex As Integer) As Object
            Return CellAt(column, rowIndex).Value
        End Function

        ''' <summary>
        ''' Sets the cell in column (index or name) and row; a cell being edited shows the value at
        ''' once. A value for the new row (the empty row at the end) makes it a row of the grid first,
        ''' as typing into it does; the current cell stays on it.
        ''' </summary>
        Public Sub SetCellValue(column As Object, rowIndex As Integer, value As Object)
            If Rows(rowIndex).IsNewRow Then
                Dim currentColumn As Integer = If(CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = rowIndex, CurrentCell.ColumnIndex, -1)
                Rows.Insert(rowIndex, 1)
                If currentColumn >= 0 Then CurrentCell = Rows(rowIndex).Cells(currentColumn)
            End If
            Dim cell As DataGridViewCell = CellAt(column, rowIndex)
            cell.Value = value
            If cell.IsInEditMode AndAlso EditingControl IsNot Nothing Then EditingControl.Text = Convert.ToString(value)
        End Sub

        Private Function CellAt(column As Object, rowIndex As Integer) As DataGridViewCell
            If TypeOf column Is String Then Return Rows(rowIndex).Cells(CStr(column))
            Return Rows(rowIndex).Cells(CInt(column))
        End Function

        Public Sub ChangeARowsBackColor(rowIndex As Integer, color As Color)
            Rows(rowIndex).DefaultCellStyle.BackColor = color
        End Sub

        ''' <summary>Sorts by the column, descending for SortOrder.Descending, else ascending.</summary>
        Public Sub SortByColumn(columnIndex As Integer, order As SortOrder)
            Sort(Columns(columnIndex), If(order = SortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
        End Sub
#End Region

        ''' <summary>
        ''' Writes the visible columns (header line first) and rows as CSV to a new file in
        ''' FileSaveLocation, or in NORVELOR-grid under the temp folder, keeps its path in
        ''' LastOutputFile and tells it on the form's status strip (and in a message box when the
        ''' session is interactive).
        ''' </summary>
        Public Sub OutputGrid()
            Dim folder As String = If(String.IsNullOrEmpty(FileSaveLocation), Path.Combine(Path.GetTempPath(), "NORVELOR-grid"), FileSaveLocation)
            Directory.CreateDirectory(folder)
            Dim file As String = Path.Combine(folder, If(Name = "", "grid", Name) & "_" & Date.Now.ToString("yyyyMMdd_HHmmss_fff") & ".csv")
            Dim shown As List(Of DataGridViewColumn) = ShownColumns()
            Using writer As New StreamWriter(file)
                writer.WriteLine(String.Join(",", shown.Select(Function(c) CsvField(c.HeaderText))))
                For Each row As DataGridViewRow In Rows
                    If row.IsNewRow OrElse Not row.Visible Then Continue For
                    writer.WriteLine(String.Join(",", shown.Select(Function(c) CsvField(Convert.ToString(row.Cells(c.Index).Value)))))
                Next
            End Using
            _LastOutputFile = file
            TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager.setStatusMessage(FindForm(), "Grid written to " & file)
            If Environment.UserInteractive Then MessageBox.Show("Grid written to " & file, "Output Grid")
        End Sub

        ''' <summary>The visible columns in display order.</summary>
        Private Function ShownColumns() As List(Of DataGridViewColumn)
            Return Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        End Function

        Private Shared Function CsvField(text As String) As String
            If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return text
            Return """" & text.Replace("""", """""") & """"
        End Function

        ''' <summary>
        ''' Ends the edit of the current cell. Called while that cell is being validated (from a
        ''' CellValidating handler) it puts the edited text into the cell, so the handler checks
        ''' what was typed, and does not validate the cell again.
        ''' </summary>
        Public Shadows Function EndEdit() As Boolean
            If Not _ValidatingCell Then Return MyBase.EndEdit()
            If IsCurrentCellInEditMode Then CurrentCell.Value = CurrentCell.ParseFormattedValue(CurrentCell.EditedFormattedValue, CurrentCell.InheritedStyle, Nothing, Nothing)
            Return True
        End Function

        ''' <summary>
        ''' An account-class cell being edited validates its editing control first: the handlers a
        ''' form hangs on the control's Validating (e.g. pseudo-code resolution) would not run
        ''' otherwise, as the control keeps no focus of its own when the edit ends. Text they put in
        ''' the control is what the cell takes at the end of the edit.
        ''' </summary>
        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            _ValidatingCell = True
            Try
                Dim accountEditor As TELTANORAccountClassEditingControl = TryCast(EditingControl, TELTANORAccountClassEditingControl)
                If accountEditor IsNot Nothing Then
                    Dim shown As String = accountEditor.Text
                    accountEditor.ValidateEdit()
                    _EditorText = If(accountEditor.Text <> shown, accountEditor.Text, Nothing)
                End If
                MyBase.OnCellValidating(e)
            Finally
                _ValidatingCell = False
            End Try
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            If _EditorText IsNot Nothing Then Rows(e.RowIndex).Cells(e.ColumnIndex).Value = _EditorText
            _EditorText = Nothing
            MyBase.OnCellEndEdit(e)
        End Sub

        ''' <summary>An editable grid puts an entered editable cell into edit mode.</summary>
        Protected Overrides Sub OnCellEnter(e As DataGridViewCellEventArgs)
            MyBase.OnCellEnter(e)
            If _Editable AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf BeginEditOfCurrentCell))
        End Sub

        Private Sub BeginEditOfCurrentCell()
            If _Editable AndAlso CurrentCell IsNot Nothing AndAlso Not CurrentCell.ReadOnly AndAlso Not IsCurrentCellInEditMode Then BeginEdit(True)
        End Sub

    End Class

End Namespace
