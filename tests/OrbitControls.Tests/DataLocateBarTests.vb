''' <summary>
''' Checks DataLocateBar against a shown form. Each move button raises only its own event, in click
''' order. The search button opens frmSearch, whose answer Host.AnswerSearch supplies. A filter
''' answer is set as the bound view's RowFilter and the button turns into Reset Search until clicked
''' again; a filter matching no rows is dropped. A move-to answer leaves the filter empty and moves
''' the form's CurrencyManager to the found row.
''' </summary>
Public Class DataLocateBarTests

    <Fact>
    Public Sub EachMoveButtonRaisesItsEvent()
        Dim bar As New DataLocateBar
        Dim raised As New List(Of String)
        AddHandler bar.MoveFirstClicked, Sub() raised.Add("first")
        AddHandler bar.MovePrevClicked, Sub() raised.Add("prev")
        AddHandler bar.MoveNextClicked, Sub() raised.Add("next")
        AddHandler bar.MoveLastClicked, Sub() raised.Add("last")

        Using Host.ShowOnForm(bar)
            For Each name As String In New String() {"btnFirst", "btnPrev", "btnNext", "btnLast"}
                Host.ClickButton(bar, name)
            Next
        End Using

        ' The list order proves each click raised exactly one event, and the right one.
        Assert.Equal(New String() {"first", "prev", "next", "last"}, raised)
    End Sub

    <Fact>
    Public Sub SearchFiltersTheViewUntilReset()
        Dim view As DataView = Host.People().DefaultView
        Dim bar As New DataLocateBar
        bar.BindedDataView = view

        Using Host.ShowOnForm(bar)
            ' AnswerSearch only waits on Application.Idle for the dialog to appear, so it must be
            ' called before the click that opens frmSearch.
            Host.AnswerSearch("rdoFilter", "Id", ">", "1")
            Host.ClickButton(bar, "btnSearch")
            Assert.Equal("[Id] > 1", view.RowFilter)
            ' Id > 1 keeps Bruno and O'Brien out of the three people, so 2 rows.
            Assert.Equal(2, view.Count)
            Assert.Equal("Reset Search", bar.Controls("btnSearch").Text)

            Host.ClickButton(bar, "btnSearch")
            Assert.Equal("", view.RowFilter)
            Assert.Equal("Search", bar.Controls("btnSearch").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AFilterThatMatchesNothingIsDropped()
        Dim view As DataView = Host.People().DefaultView
        Dim bar As New DataLocateBar
        bar.BindedDataView = view

        Using Host.ShowOnForm(bar)
            Host.AnswerSearch("rdoFilter", "Name", "=", "Zoe")
            Host.ClickButton(bar, "btnSearch")

            ' No one is named Zoe, so the filter is cleared again, all 3 rows stay visible and the
            ' button keeps its Search caption.
            Assert.Equal("", view.RowFilter)
            Assert.Equal(3, view.Count)
            Assert.Equal("Search", bar.Controls("btnSearch").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SearchMovesTheFormToTheFoundRecord()
        Dim view As DataView = Host.People().DefaultView
        Dim bar As New DataLocateBar
        bar.BindedDataView = view

        Using form As Form = Host.ShowOnForm(bar)
            Host.AnswerSearch("rdoMoveTo", "Name", "=", "Bruno")
            Host.ClickButton(bar, "btnSearch")

            ' Bruno is the second row, so the CurrencyManager held by the form's BindingContext
            ' for this view ends at position 1.
            Assert.Equal(1, form.BindingContext(view).Position)
            Assert.Equal("", view.RowFilter)
            Assert.Equal("Reset Search", bar.Controls("btnSearch").Text)
        End Using
    End Sub

End Class

''' <summary>
''' Checks the SearchString that frmSearch builds from its field, qualifier and value, both as text
''' and by applying it as a RowFilter.
''' </summary>
Public Class frmSearchTests

    <Fact>
    Public Sub LikeWrapsTheValueInPercentSignsAndDoublesQuotes()
        Using dialog As New frmSearch
            dialog.FieldDataView = Host.People().DefaultView
            Host.AnswerSearch("rdoFilter", "Name", "LIKE", "O'B")
            dialog.ShowDialog()

            Assert.Equal(frmSearch.ExitCode.OK, dialog.FormExitCode)
            Assert.Equal(frmSearch.SearchTypeEnum.Filter, dialog.SearchType)
            ' O'B becomes '%O''B%': the apostrophe is doubled and the value wrapped so that it
            ' matches O'Brien.
            Assert.Equal("[Name] LIKE '%O''B%'", dialog.SearchString)
        End Using
    End Sub

    <Fact>
    Public Sub TheFilterAppliesForLikeOnNumbersSpacedNamesAndDecimals()
        Dim table As DataTable = Host.People()
        table.Columns.Add("Monthly Pay", GetType(Decimal))
        ' Only Bruno gets a pay; the other rows keep DBNull, which fails the > 1000 test.
        table.Rows(1)("Monthly Pay") = 1500.5D
        ' Each case must leave only Bruno: LIKE on the Int32 Id with value 2, and > on a Decimal
        ' column whose name has a space and so needs brackets.
        For Each search As String() In New String()() {New String() {"Id", "LIKE", "2"}, New String() {"Monthly Pay", ">", "1000"}}
            Using dialog As New frmSearch
                dialog.FieldDataView = table.DefaultView
                Host.AnswerSearch("rdoFilter", search(0), search(1), search(2))
                dialog.ShowDialog()

                Assert.Equal(frmSearch.ExitCode.OK, dialog.FormExitCode)
                table.DefaultView.RowFilter = dialog.SearchString
                Assert.Equal("Bruno", table.DefaultView(0)("Name"))
                Assert.Equal(1, table.DefaultView.Count)
            End Using
        Next
    End Sub

End Class
