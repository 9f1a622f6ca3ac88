''' <summary>
''' Example host of the OrbitControls: one form on two in-memory tables, a lookup of cities and
''' a main table of people that holds a city code.
''' </summary>
Public Class ExampleForm
    Inherits Form

    ''' <summary>
    ''' Lookup table whose Code values are what a person row stores in CityCode, and whose Name
    ''' values are what the grid and fkCombo show.
    ''' </summary>
    Private cities As New DataTable("Cities")
    Private people As New DataTable("People")
    ''' <summary>
    ''' One view shared by the grid, locateBar and PeopleManager, so a search filter, the grid rows
    ''' and the navigation buttons all work on the same list and position.
    ''' </summary>
    Private peopleView As DataView

    Private grid As New DataGrid
    Private WithEvents locateBar As New DataLocateBar
    Private WithEvents manipBar As New DataManipBar
    Private fkCombo As New FKComboBox

    Public Shared Sub Main()
        Application.Run(New ExampleForm)
    End Sub

    Public Sub New()
        cities.Columns.Add("Code", GetType(String))
        cities.Columns.Add("Name", GetType(String))
        cities.Rows.Add("RM", "Rome")
        cities.Rows.Add("MI", "Milan")
        cities.Rows.Add("NA", "Naples")

        ' With AutoIncrement and seed 1, the Nothing passed for Id below lets the table number the
        ' rows itself: Anna 1, Bruno 2, Carla 3, Dario 4.
        Dim id As DataColumn = people.Columns.Add("Id", GetType(Int32))
        id.AutoIncrement = True
        id.AutoIncrementSeed = 1
        people.PrimaryKey = New DataColumn() {id}
        people.Columns.Add("Name", GetType(String))
        people.Columns.Add("CityCode", GetType(String))
        people.Rows.Add(Nothing, "Anna", "RM")
        people.Rows.Add(Nothing, "Bruno", "MI")
        people.Rows.Add(Nothing, "Carla", "NA")
        people.Rows.Add(Nothing, "Dario", "RM")
        ' Marks the sample rows as unchanged, so the RejectChanges in the cancel handler can only
        ' undo later edits and never removes these rows.
        people.AcceptChanges()
        peopleView = people.DefaultView

        Dim style As New DataGridTableStyle
        ' The style applies only when MappingName matches the list name of the grid's source,
        ' which for a DataView is its table's name.
        style.MappingName = people.TableName
        For Each name As String In New String() {"Id", "Name"}
            Dim column As New DataGridTextBoxColumn
            column.MappingName = name
            column.HeaderText = name
            style.GridColumnStyles.Add(column)
        Next
        ' The cell shows a city Name and writes the matching Code into CityCode; a text with no
        ' matching Name stores DBNull, as its test checks.
        Dim cityColumn As New DataGridComboBoxColumn(cities, "Name", "Code")
        cityColumn.MappingName = "CityCode"
        cityColumn.HeaderText = "City"
        cityColumn.Width = 120
        style.GridColumnStyles.Add(cityColumn)
        grid.TableStyles.Add(style)
        grid.DataSource = peopleView

        locateBar.BindedDataView = peopleView
        manipBar.AllowAdd = True
        manipBar.AllowEdit = True
        manipBar.AllowDelete = True
        fkCombo.Init(cities, "Name", "Code")

        locateBar.Location = New Point(8, 8)
        manipBar.Location = New Point(8, 40)
        fkCombo.Location = New Point(264, 40)
        grid.Location = New Point(8, 72)
        grid.Size = New Size(400, 200)
        Controls.AddRange(New Control() {locateBar, manipBar, fkCombo, grid})
        ClientSize = New Size(416, 280)
        Text = "OrbitControls example"
    End Sub

    Private ReadOnly Property PeopleManager() As CurrencyManager
        Get
            ' BindingContext is keyed by the same peopleView object the grid binds to, so this
            ' returns the grid's own CurrencyManager and moving its Position moves the grid's
            ' current row.
            Return CType(BindingContext(peopleView), CurrencyManager)
        End Get
    End Property

#Region "Navigation"

    Private Sub locateBar_MoveFirstClicked() Handles locateBar.MoveFirstClicked
        PeopleManager.Position = 0
    End Sub

    Private Sub locateBar_MovePrevClicked() Handles locateBar.MovePrevClicked
        ' CurrencyManager clamps Position to the list, so Prev on the first row stays at 0 and
        ' Next on the last row stays there.
        PeopleManager.Position -= 1
    End Sub

    Private Sub locateBar_MoveNextClicked() Handles locateBar.MoveNextClicked
        PeopleManager.Position += 1
    End Sub

    Private Sub locateBar_MoveLastClicked() Handles locateBar.MoveLastClicked
        PeopleManager.Position = PeopleManager.Count - 1
    End Sub

#End Region

#Region "Editing"

    Private Sub manipBar_AddClicked(ByRef Success As Boolean) Handles manipBar.AddClicked
        ' Appends a new row to the view and makes it current; its Id comes from the AutoIncrement
        ' column.
        PeopleManager.AddNew()
    End Sub

    Private Sub manipBar_UpdateClicked(ByRef Success As Boolean) Handles manipBar.UpdateAdditionClicked, manipBar.UpdateEditionClicked
        ' Pushes any pending grid edit into the row first, otherwise the values printed below
        ' would be the row's old ones.
        PeopleManager.EndCurrentEdit()
        Dim row As DataRow = CType(PeopleManager.Current, DataRowView).Row
        ' Each value is printed as a SQL literal, e.g. Id 1 as 1, Name Anna as 'Anna', and an
        ' empty CityCode as null.
        Dim values As New DataConverter(row)
        For Each column As DataColumn In people.Columns
            Console.WriteLine(column.ColumnName & " = " & values(column.ColumnName))
        Next
        ' Makes the printed values the new baseline, so a later cancel's RejectChanges no longer
        ' undoes them.
        people.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The grid may already have ended the row's edit, so every change since the last save is
    ''' undone.
    ''' </summary>
    Private Sub manipBar_CancelClicked(ByRef Success As Boolean) Handles manipBar.CancelAddClicked, manipBar.CancelEditClicked
        PeopleManager.CancelCurrentEdit()
        people.RejectChanges()
    End Sub

    Private Sub manipBar_DeleteClicked(ByRef Success As Boolean) Handles manipBar.DeleteClicked
        ' Removes the current row through the view; the AcceptChanges after it drops the deleted
        ' row for good, so a later RejectChanges cannot restore it.
        PeopleManager.RemoveAt(PeopleManager.Position)
        people.AcceptChanges()
        ' With the row gone, the bar is put back to its Initial state from here.
        manipBar.CurrentState = DataManipBar.StateEnum.Initial
    End Sub

#End Region

End Class
