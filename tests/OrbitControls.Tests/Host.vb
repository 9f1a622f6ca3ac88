''' <summary>
''' Puts controls on a shown form as a host program does, clicks their buttons by name and answers
''' the frmSearch dialog.
''' </summary>
Module Host

    Function ShowOnForm(ByVal ParamArray controls() As Control) As Form
        Dim form As New Form
        form.Controls.AddRange(controls)
        form.Show()
        Return form
    End Function

    Sub ClickButton(ByVal owner As Control, ByVal name As String)
        CType(owner.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Once the next frmSearch shows, fills in its mode, field, qualifier and value and clicks OK.
    ''' </summary>
    Sub AnswerSearch(ByVal mode As String, ByVal field As String, ByVal qualifier As String, ByVal value As String)
        Dim answer As EventHandler = Nothing
        answer = Sub(sender, e)
                     Dim dialog As Form = Application.OpenForms.OfType(Of frmSearch)().FirstOrDefault()
                     If dialog Is Nothing Then Exit Sub
                     RemoveHandler Application.Idle, answer
                     CType(dialog.Controls.Find(mode, True)(0), RadioButton).Checked = True
                     dialog.Controls.Find("cboField", True)(0).Text = field
                     dialog.Controls.Find("cboQualifier", True)(0).Text = qualifier
                     dialog.Controls.Find("txtValue", True)(0).Text = value
                     ClickButton(dialog, "btnOk")
                 End Sub
        AddHandler Application.Idle, answer
    End Sub

    ''' <summary>
    ''' A lookup of cities keyed by code, and people with an Int32 key who hold a city code.
    ''' </summary>
    Function Cities() As DataTable
        Dim table As New DataTable("Cities")
        table.Columns.Add("Code", GetType(String))
        table.Columns.Add("Name", GetType(String))
        table.Rows.Add("RM", "Rome")
        table.Rows.Add("MI", "Milan")
        table.Rows.Add("NA", "Naples")
        Return table
    End Function

    Function People() As DataTable
        Dim table As New DataTable("People")
        table.PrimaryKey = New DataColumn() {table.Columns.Add("Id", GetType(Int32))}
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("CityCode", GetType(String))
        table.Rows.Add(1, "Anna", "RM")
        table.Rows.Add(2, "Bruno", "MI")
        table.Rows.Add(3, "O'Brien", "NA")
        Return table
    End Function

End Module
