Imports System.Data
Imports System.Windows.Forms


Namespace OrbitControls

''' <summary>
''' Provides a 'View' on the contents of a DataRow. Converts/Checks types for generation of SQL statements
''' </summary>
Public Class DataConverter

    ''' <summary>
    ''' Keyed by column name, one entry per column of the row's table. SortedList.Add throws on a
    ''' duplicate key.
    ''' </summary>
    Private sl As New SortedList

    ''' <summary>
    ''' Creates a DataConverter from a DataRow (from a table) for generating SQL statements from the
    ''' data stored in the DataRow (and the attached DataTable).
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)

        Dim dc As DataColumn
        Dim strOut As String
        Dim strType As String

        For Each dc In dr.Table.Columns

            ' DBNull is stored as the bare word null, without quotes.
            If dr(dc.ColumnName) Is DBNull.Value Then
                strOut = "null"
                sl.Add(dc.ColumnName, strOut)
            Else
                strOut = dr(dc.ColumnName)

                ' we now know the column type, so we can add the properly formatted data as a value to the dictionary.
                strType = dc.DataType.ToString
                ' Types are compared by full name. Only String, Int32, DateTime, Byte and Boolean
                ' are accepted; any other column type (for example Decimal) throws, and no
                ' converter is built for the row.
                If strType = GetType(System.String).ToString Then
                    ' Single quotes are doubled inside the quoted literal, so it's becomes
                    ' 'it''s'.
                    sl.Add(dc.ColumnName, "'" & strOut.Replace("'", "''") & "'")
                ElseIf strType = GetType(System.Int32).ToString Then
                    sl.Add(dc.ColumnName, strOut)
                ElseIf strType = GetType(System.DateTime).ToString Then
                    ' The text comes from the implicit DateTime-to-String conversion, so it
                    ' follows the current culture's date format, wrapped in # as an Access date
                    ' literal.
                    sl.Add(dc.ColumnName, "#" & strOut & "#")
                ElseIf strType = GetType(System.Byte).ToString Then
                    ' Some DataBases (Access) treat a boolean as a byte (0 = False, 1 = True)
                    sl.Add(dc.ColumnName, strOut)
                ElseIf strType = GetType(System.Boolean).ToString Then
                    ' Some DataBases can correctly store a Boolean natively
                    sl.Add(dc.ColumnName, strOut)
                Else
                    ' for debugging purposes only, not translatable.
                    Throw New Exception("Unknown Data Type")
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the Column data as formatted for Inserting into a Table for SQL or MSAccess, ready for an insert statement.
    ''' Returns 'Null for DBNull values.
    ''' </summary>
    Default Public ReadOnly Property Value(ByVal key As String) As Object
        Get
            ' SortedList returns Nothing for a column name that is not present, rather than
            ' throwing.
            Return sl.Item(key)
        End Get
    End Property

End Class




End Namespace
