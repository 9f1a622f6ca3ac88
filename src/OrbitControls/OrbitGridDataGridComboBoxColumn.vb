Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing

Namespace OrbitControls

Public Enum StateEnum
    Initial = 3
    Editing = 2
    Adding = 1
End Enum

Public Class DataGridCombo : Inherits ComboBox

    Dim WM_KEYUP As Integer = &H101

    ''' <summary>
    ''' Key-up messages never reach the base ComboBox; all other messages are forwarded.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The ComboBox internally seems to process arrow keys. So we must process this message before
        ' it gets to the base class
        If m.Msg = WM_KEYUP Then
        Else
            MyBase.WndProc(m)
        End If
    End Sub

End Class

Public Class DataGridComboBoxColumn : Inherits DataGridTextBoxColumn

    Dim _ColumnComboBox As DataGridCombo
    Dim _Source As CurrencyManager = Nothing
    Dim _RowNum As Integer
    Dim _IsEditing As Boolean = False
    Dim _FirstTimeFlag As Boolean

    ''' <summary>
    ''' Creates a combobox column
    ''' </summary>
    ''' <param name="DataSource">The datatable to display in the combobox</param>
    ''' <param name="DisplayMember">The column to display in the combobox (key of the display (text) column)</param>
    ''' <param name="ValueMember">The column to use for the text value (key of the value (underlying) column)</param>
    Public Sub New(ByVal DataSource As DataTable, ByVal DisplayMember As String, ByVal ValueMember As String)

        MyBase.New()
        _ColumnComboBox = New DataGridCombo
        With _ColumnComboBox
            ' DropDownList keeps Text limited to list entries, so the display-text lookup in
            ' SetColumnValueAtRow can match.
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DataSource = DataSource.DefaultView
            .DisplayMember = DisplayMember
            .ValueMember = ValueMember
        End With

        AddHandler _ColumnComboBox.Leave, AddressOf LeaveComboBox
        AddHandler _ColumnComboBox.Enter, AddressOf EnterComboBox
        AddHandler _ColumnComboBox.SelectionChangeCommitted, AddressOf ComboStartEditing

    End Sub


    ''' <summary>
    ''' Creates a combobox column
    ''' </summary>
    ''' <param name="DataSource">The datatable to display in the combobox</param>
    ''' <param name="DisplayMember">The column to display in the combobox (key of the display (text) column)</param>
    ''' <param name="ValueMember">The column to use for the text value (key of the value (underlying) column)</param>
    Public Sub New(ByVal DataSource As DataTable, ByVal DisplayMember As Integer, ByVal ValueMember As Integer)

        MyBase.New()
        _ColumnComboBox = New DataGridCombo
        With _ColumnComboBox
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DataSource = DataSource.DefaultView
            ' Indices are turned into column names once here; an out-of-range index throws at
            ' construction.
            .DisplayMember = DataSource.Columns(DisplayMember).ToString
            .ValueMember = DataSource.Columns(ValueMember).ToString
        End With

        AddHandler _ColumnComboBox.Leave, AddressOf LeaveComboBox
        AddHandler _ColumnComboBox.Enter, AddressOf EnterComboBox
        AddHandler _ColumnComboBox.SelectionChangeCommitted, AddressOf ComboStartEditing

    End Sub

    Private Sub HandleScroll(ByVal sender As Object, ByVal e As EventArgs)
        If _ColumnComboBox.Visible Then
            ' Hidden so it does not stay over the old cell position while the grid scrolls.
            _ColumnComboBox.Hide()    ' dont display if we are scrolling
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires on user selection, not on SelectedIndex set in code.
    ''' _IsEditing is what allows Commit and Leave to write the value.
    ''' </summary>
    Private Sub ComboStartEditing(ByVal sender As Object, ByVal e As EventArgs)
        _IsEditing = True
        _FirstTimeFlag = False
        MyBase.ColumnStartedEditing(CType(sender, Control))
    End Sub

    Private Sub EnterComboBox(ByVal sender As Object, ByVal e As EventArgs)
        _ColumnComboBox.DroppedDown = True
        _FirstTimeFlag = True
    End Sub

    Private Sub LeaveComboBox(ByVal sender As Object, ByVal e As EventArgs)
        ' commit the data if we have committed.
        If _IsEditing Then
            ' Writes the display text, which SetColumnValueAtRow maps back to the key.
            SetColumnValueAtRow(_Source, _RowNum, _ColumnComboBox.Text)
            _IsEditing = False
            MyBase.Invalidate()
        End If
        _ColumnComboBox.Hide()
        RemoveHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf HandleScroll
        AddHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf HandleScroll
    End Sub

    ''' <summary>
    ''' The edit method is called when the cell, containing this column type is entered into.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal Source As System.Windows.Forms.CurrencyManager, ByVal RowNum As Integer, ByVal Bounds As System.Drawing.Rectangle, ByVal [ReadOnly] As Boolean, ByVal InstantText As String, ByVal CellIsVisible As Boolean)

        ' The base call runs first so its TextBox is placed; the combo then copies that parent,
        ' location and width.
        MyBase.Edit(Source, RowNum, Bounds, [ReadOnly], InstantText, CellIsVisible)

        _RowNum = RowNum
        _Source = Source

        ' Position the visible combobox in the same place as the underlying square.
        _ColumnComboBox.Parent = MyBase.TextBox.Parent
        _ColumnComboBox.Location = MyBase.TextBox.Location
        _ColumnComboBox.Size = New Size(MyBase.TextBox.Size.Width, _ColumnComboBox.Size.Height)
        If _ColumnComboBox.Items.Count > 0 Then
            ' An empty cell defaults to the first item. On first entry this counts as an edit, so
            ' that default is written without the user choosing it.
            If TextBox.Text = String.Empty Then
                _ColumnComboBox.SelectedIndex = 0
                If _FirstTimeFlag Then
                    ComboStartEditing(_ColumnComboBox, New System.EventArgs)
                End If
            Else
                ' FindStringExact returns -1 when the text is not in the list, which clears the
                ' selection.
                _ColumnComboBox.SelectedIndex = _ColumnComboBox.FindStringExact(TextBox.Text)
            End If
        End If
        MyBase.TextBox.Visible = False
        _ColumnComboBox.Visible = True
        _ColumnComboBox.BringToFront()
        _ColumnComboBox.Focus()
        RemoveHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf HandleScroll
        AddHandler Me.DataGridTableStyle.DataGrid.Scroll, AddressOf HandleScroll
    End Sub

    ''' <summary>
    ''' Commits the Edit to memory.
    ''' </summary>
    Protected Overrides Function Commit(ByVal dataSource As System.Windows.Forms.CurrencyManager, _
            ByVal rowNum As Integer) As Boolean
        ' Without a committed selection the row is left unchanged. True is always returned, so the
        ' grid never rejects the edit.
        If (_IsEditing) Then
            _IsEditing = False
            SetColumnValueAtRow(dataSource, rowNum, _ColumnComboBox.Text)
        End If
        Return True
    End Function


    ''' <summary>
    ''' ConcedeFocus is called when the TAB key or the cursor keys are pressed.
    ''' </summary>
    Protected Overrides Sub ConcedeFocus()
        System.Console.WriteLine("ConcedeFocus")
        MyBase.ConcedeFocus()
    End Sub


    ''' <summary>
    ''' The Default ColumnCombo for this DataGridComboBoxColumn.
    ''' </summary>
    Public ReadOnly Property ComboBox() As ComboBox
        Get
            Return _ColumnComboBox
        End Get
    End Property

    Protected Overrides Function GetColumnValueAtRow(ByVal Source As System.Windows.Forms.CurrencyManager, ByVal RowNum As Integer) As Object

        Dim obj As Object = MyBase.GetColumnValueAtRow(Source, RowNum)
        Dim dv As DataView
        Dim dv1 As DataView = CType(_ColumnComboBox.DataSource, DataView)
        Dim i As Integer
        Dim max As Integer
        ' This scans every row of the underlying table, so keys stay resolvable even if the
        ' combo's DefaultView is filtered.
        dv = New DataView(dv1.Table)
        max = dv.Count
        For i = 0 To max - 1
            Dim keyValue As Object = dv.Item(i).Item(_ColumnComboBox.ValueMember)
            If keyValue IsNot DBNull.Value Then
                ' Object.Equals compares type as well as value, so an Int32 cell never matches an
                ' Int64 key.
                If (obj IsNot DBNull.Value) AndAlso (obj.Equals(keyValue) = True) Then
                    Exit For
                End If
            End If
        Next

        ' Exit For leaves i below max only on a match. With 3 rows and no match, i ends at 3 and
        ' DBNull is returned.
        If i < max Then
            Return dv(i).Item(_ColumnComboBox.DisplayMember)
        Else
            Return DBNull.Value
        End If

    End Function

    Protected Overrides Sub SetColumnValueAtRow(ByVal Source As System.Windows.Forms.CurrencyManager, ByVal RowNum As Integer, ByVal Value As Object)

        Dim cellValue As Object = Value
        Dim dv1 As DataView = CType(_ColumnComboBox.DataSource, DataView)
        Dim i As Integer
        Dim max As Integer

        max = dv1.Count
        For i = 0 To max - 1
            ' Matching is by display text against the combo's view. The first row with that text
            ' wins, so duplicate texts all map to the earliest key.
            Dim displayValue As Object = dv1.Item(i).Item(_ColumnComboBox.DisplayMember)
            If displayValue IsNot DBNull.Value Then
                If cellValue.Equals(displayValue) = True Then
                    Exit For
                End If
            End If
        Next
        If i < max Then
            cellValue = dv1(i).Item(_ColumnComboBox.ValueMember)
        Else
            ' Text with no matching row stores DBNull in the cell.
            cellValue = DBNull.Value
        End If
        MyBase.SetColumnValueAtRow(Source, RowNum, cellValue)

    End Sub

End Class
End Namespace
