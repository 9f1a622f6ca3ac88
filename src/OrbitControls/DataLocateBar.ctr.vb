' Hosts a record-locating toolbar that searches a bound DataView and raises navigation events. The
' search button toggles between searching and clearing a search, tracked in SearchButtonState. A
' search opens the frmSearch dialog over the bound view and, depending on the chosen search type,
' either filters the view or moves the hosting form's binding position to the first matching row.
' The first, previous, next and last buttons only raise events, so the host must handle the actual
' movement.
Namespace OrbitControls
Public Class DataLocateBar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The view being searched. It must be set through BindedDataView before the search button is
    ''' used, because every search path dereferences it.
    ''' </summary>
    Private BindedDv As DataView = Nothing


    Public Property BindedDataView() As DataView
        Get
            Return BindedDv
        End Get
        Set(ByVal Value As DataView)
            BindedDv = Value
        End Set
    End Property

    Public Enum SearchButtonStateEnum
        Search = 1
        ResetSearch = 2
    End Enum
    ''' <summary>
    ''' Decides what the next click on btnSearch does. It stays in step with the button caption,
    ''' which reads "Search" or "Reset Search".
    ''' </summary>
    Private SearchButtonState As SearchButtonStateEnum = DataLocateBar.SearchButtonStateEnum.Search

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If (SearchButtonState = SearchButtonStateEnum.Search) Then
            Dim s As New frmSearch()
            s.FieldDataView = Me.BindedDv
            s.ShowDialog()
            ' Cancelling the dialog keeps the bar in the Search state and leaves the view's
            ' RowFilter unchanged.
            If Not (s.FormExitCode = frmSearch.ExitCode.OK) Then
                btnSearch.Text = "Search"
                SearchButtonState = SearchButtonStateEnum.Search
                Exit Sub
            End If
            If (s.SearchType = frmSearch.SearchTypeEnum.Filter) Then
                'filter Based Search
                BindedDv.RowFilter = s.SearchString
                ' A filter that matches nothing is removed right away, so the user never sees an
                ' empty view stuck in the reset state.
                If (BindedDv.Count = 0) Then
                    BindedDv.RowFilter = ""
                    btnSearch.Text = "Search"
                    SearchButtonState = SearchButtonStateEnum.Search
                Else
                    btnSearch.Text = "Reset Search"
                    SearchButtonState = SearchButtonStateEnum.ResetSearch
                End If
            Else
                'Set-Current based Search
                'Find the PK of my Table
                Dim PK() As DataColumn = Me.BindedDv.Table.PrimaryKey
                ' The primary key is only checked for existence. A table without one stops the
                ' locate path with an exception.
                If PK.Length = 0 Then Throw New Exception("This Form Doesn't Support MoveTo")

                ' The match is looked for in a separate view over the whole table, so the bound
                ' view's own filter and sort are not disturbed while searching.
                Dim tempDv As New DataView(Me.BindedDv.Table)
                tempDv.RowFilter = s.SearchString
                'Check if the Record is Found
                If (tempDv.Count = 0) Then
                    MsgBox("Sorry No Match Found")
                    BindedDv.RowFilter = ""
                    btnSearch.Text = "Search"
                    SearchButtonState = SearchButtonStateEnum.Search
                    Exit Sub
                End If

                ' Only the first match is used, even when several rows fit the search string.
                Dim foundRow As DataRow = tempDv(0).Row
                'Loop through our current View and find the Index of the Corrosponding Record
                Dim i As Integer
                Dim rowIndex As Integer = -1
                ' Rows are matched by reference against the bound view's rows. For example, if the
                ' match sits at view index 2, rowIndex becomes 2. If the bound view's filter hides
                ' that row, rowIndex stays -1.
                For i = 0 To (BindedDv.Count - 1)
                    If (foundRow Is BindedDv(i).Row) Then
                        'Found it
                        rowIndex = i
                        Exit For
                    End If
                Next
                If rowIndex <> -1 Then
                    'The Record Was Found in the current View
                    Me.FindForm.BindingContext(Me.BindedDv).Position = rowIndex
                    ' Moving the position does not change the bound view's RowFilter, but the
                    ' button still switches to reset mode.
                    btnSearch.Text = "Reset Search"
                    SearchButtonState = SearchButtonStateEnum.ResetSearch
                Else
                    'Search was not Found
                    MsgBox("Record Not found", MsgBoxStyle.Information, _
                            "Record Not Found")
                End If
            End If

        Else
            'Reset the Search
            BindedDv.RowFilter = ""
            ' Clearing the filter returns the view to all rows before the next search.
            btnSearch.Text = "Search"
            SearchButtonState = SearchButtonStateEnum.Search
        End If
    End Sub
#Region "Events"

    ''' <summary>
    ''' These events carry no data. Handlers decide how to move, for example through the form's
    ''' BindingContext.
    ''' </summary>
    Public Event MoveFirstClicked()
    Public Event MoveLastClicked()
    Public Event MovePrevClicked()
    Public Event MoveNextClicked()

#End Region

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        RaiseEvent MoveFirstClicked()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        RaiseEvent MovePrevClicked()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent MoveNextClicked()
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        RaiseEvent MoveLastClicked()
    End Sub


End Class
End Namespace
