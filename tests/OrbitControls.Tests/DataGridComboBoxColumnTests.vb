''' <summary>
''' Checks that a DataGridComboBoxColumn on CityCode shows the city Name for the stored code and,
''' when a Name is typed in, stores the matching Code.
''' </summary>
Public Class DataGridComboBoxColumnTests

    <Fact>
    Public Sub ACellShowsTheLookupTextAndStoresTheKeyOfTheChosenText()
        Dim people As DataTable = Host.People()
        Dim grid As New DataGrid
        Dim style As New DataGridTableStyle
        style.MappingName = people.TableName
        Dim city As New DataGridComboBoxColumn(Host.Cities(), "Name", "Code")
        city.MappingName = "CityCode"
        style.GridColumnStyles.Add(city)
        grid.TableStyles.Add(style)
        grid.DataSource = people.DefaultView

        Using Host.ShowOnForm(grid)
            Assert.Equal("Rome", grid(0, 0))

            grid(0, 0) = "Naples"
            Assert.Equal("NA", people.Rows(0)("CityCode"))

            ' Paris is no Name in the lookup, so the cell stores DBNull.
            grid(1, 0) = "Paris"
            Assert.Equal(DBNull.Value, people.Rows(1)("CityCode"))
        End Using
    End Sub

End Class
