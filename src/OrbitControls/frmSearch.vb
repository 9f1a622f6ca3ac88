Option Explicit On

Namespace OrbitControls
Public Class frmSearch

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Design Variables"
    Public Enum ExitCode
        OK = 1
        Cancel = 2
    End Enum
    ''' <summary>
    ''' Starts as Cancel so closing the dialog any way other than OK reports Cancel.
    ''' </summary>
    Public FormExitCode As ExitCode = ExitCode.Cancel
    Public Enum SearchTypeEnum
        Filter = 1
        MoveTo = 2
    End Enum
    Public SearchType As SearchTypeEnum = SearchTypeEnum.MoveTo
    Private FieldDv As DataView = Nothing
    Private SearchStr As String = ""
    Private FieldNames As ArrayList = New ArrayList
#End Region

#Region "Design Functions"

    'Accepts the parameters, then closes the dialog
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        FormExitCode = ExitCode.OK
        InitSearchStr()
        Close()
    End Sub

    'Cancels the parameter selection, then closes the dialog
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FormExitCode = ExitCode.Cancel
        Close()
    End Sub

    'Dataview to search.
    Public Property FieldDataView() As DataView
        Get
            Return FieldDv
        End Get
        Set(ByVal Value As DataView)
            ' The view must already have a Table, and it should be set before the dialog is shown
            ' so the field list is filled.
            FieldDv = Value
            PopFieldNames()
            BindFieldCombo()
        End Set
    End Property

    'String used to search for requested value
    Public ReadOnly Property SearchString() As String
        Get
            Return SearchStr
        End Get
    End Property

    'Populates the FieldNames collection with data column names from table
    Private Sub PopFieldNames()
        FieldNames.Clear()
        Dim DCol As DataColumn
        For Each DCol In FieldDv.Table.Columns
            FieldNames.Add(DCol.ColumnName)
        Next
    End Sub

    'Binds the field names to the combo box
    Private Sub BindFieldCombo()
        ' ToArray binds a snapshot, so later changes to FieldNames do not show until rebound.
        ' Empty DisplayMember and ValueMember make the combo show the names themselves.
        cboField.DataSource = FieldNames.ToArray
        cboField.DisplayMember = ""
        cboField.ValueMember = ""
    End Sub

    'Initialises the search string.
    'Raises an exception if a new data type is added and needs to be handled here.
    Private Sub InitSearchStr()
        ' A name not in the table gives Nothing here, which leaves an empty search string.
        Dim DCol As DataColumn = FieldDv.Table.Columns(cboField.Text)
        If DCol Is Nothing Then
            SearchStr = ""
            Exit Sub
        End If
        ' LIKE wraps the value for a contains match, e.g. abc becomes %abc%.
        Dim VStr As String = If(cboQualifier.Text = "LIKE", "%" & txtValue.Text & "%", txtValue.Text)

        ' The name is bracketed, with \ and ] escaped, so spaces and reserved words parse.
        Dim DColName As String = "[" & DCol.ColumnName.Replace("\", "\\").Replace("]", "\]") & "]"
        Dim DType As String = DCol.DataType.ToString
        ' LIKE only compares text, so any other column is converted to String and its value quoted.
        If cboQualifier.Text = "LIKE" AndAlso DCol.DataType IsNot GetType(String) Then
            DColName = "Convert(" & DColName & ", 'System.String')"
            DType = GetType(String).ToString
        End If
        ' Types are matched by full name such as System.String; any other column type throws
        ' below.
        Select Case DType

            Case GetType(String).ToString
                ' Single quotes are doubled for the filter syntax, e.g. O'Brien becomes
                ' 'O''Brien'.
                SearchStr = DColName & " " & cboQualifier.Text & " '" & VStr.Replace("'", "''") & "'"
            Case GetType(Int32).ToString, GetType(Int16).ToString, GetType(Int64).ToString, GetType(Decimal).ToString, GetType(Double).ToString, GetType(Single).ToString
                ' Numeric and Boolean values go in as typed, so the text must already be a valid
                ' literal.
                SearchStr = DColName & " " & cboQualifier.Text & " " & VStr
            Case GetType(DateTime).ToString
                SearchStr = DColName & " " & cboQualifier.Text & " #" & VStr & "#"
            Case GetType(Byte).ToString
                SearchStr = DColName & " " & cboQualifier.Text & " " & VStr
            Case GetType(Boolean).ToString
                SearchStr = DColName & " " & cboQualifier.Text & " " & VStr

            Case Else
                Throw New Exception("Unknown Data Type in Search Selection")
        End Select

    End Sub

    'Initialises the qualifier combo box
    Private Sub InitQualifierCombo()
        cboQualifier.Items.Add("=")
        cboQualifier.Items.Add("LIKE")
        cboQualifier.Items.Add("<")
        cboQualifier.Items.Add(">")
        cboQualifier.Items.Add("<>")
        cboQualifier.Items.Add(">=")
        cboQualifier.Items.Add("<=")
        ' DropDownList style keeps the qualifier to one of these; index 0 makes = the default.
        cboQualifier.SelectedIndex = 0
    End Sub

    'Sets up the qualifiers
    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitQualifierCombo()
    End Sub

    Private Sub rdoFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFilter.CheckedChanged
        ' Both handlers read only rdoFilter, so the result is the same whichever of the pair
        ' raises the event.
        SearchType = If(rdoFilter.Checked, SearchTypeEnum.Filter, SearchTypeEnum.MoveTo)
    End Sub

    Private Sub rdoMoveTo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMoveTo.CheckedChanged
        SearchType = If(rdoFilter.Checked, SearchTypeEnum.Filter, SearchTypeEnum.MoveTo)
    End Sub

#End Region


End Class
End Namespace
