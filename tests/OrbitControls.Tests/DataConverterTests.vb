''' <summary>
''' Checks that DataConverter, given a DataRow, yields each column's value as SQL literal text
''' looked up by column name: strings quoted with doubled apostrophes, integers, bytes and booleans
''' as plain text, dates between # signs and DBNull as null. A Decimal column instead makes the
''' constructor throw "Unknown Data Type". OneRowTable builds an empty table with columns c0, c1 and
''' so on, and each test adds its own row.
''' </summary>
Public Class DataConverterTests

    Private Shared Function OneRowTable(ByVal ParamArray columnTypes() As Type) As DataTable
        Dim table As New DataTable
        For i As Integer = 0 To columnTypes.Length - 1
            table.Columns.Add("c" & i, columnTypes(i))
        Next
        Return table
    End Function

    <Fact>
    Public Sub FormatsEachValueOfARowAsASqlLiteral()
        Dim table As DataTable = OneRowTable(GetType(String), GetType(Int32), GetType(DateTime), GetType(Byte), GetType(Boolean), GetType(String))
        Dim day As New DateTime(2024, 3, 1)
        table.Rows.Add("it's", 42, day, CByte(1), True, DBNull.Value)

        Dim view As New DataConverter(table.Rows(0))

        Assert.Equal("'it''s'", view("c0"))
        Assert.Equal("42", view("c1"))
        ' CStr formats by the current culture, so the expected text is built the same way rather
        ' than written out.
        Assert.Equal("#" & CStr(day) & "#", view("c2"))
        Assert.Equal("1", view("c3"))
        Assert.Equal("True", view("c4"))
        Assert.Equal("null", view("c5"))
    End Sub

    <Fact>
    Public Sub AnUnknownColumnTypeThrows()
        Dim table As DataTable = OneRowTable(GetType(Decimal))
        table.Rows.Add(1.5D)

        Dim e As Exception = Assert.Throws(Of Exception)(Function() New DataConverter(table.Rows(0)))
        Assert.Equal("Unknown Data Type", e.Message)
    End Sub

End Class
