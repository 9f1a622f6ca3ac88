''' <summary>
''' Checks that Add switches DataManipBar to Adding with an Update caption, and that Update returns
''' it to Initial only when the UpdateAdditionClicked handler leaves Success True.
''' </summary>
Public Class DataManipBarTests

    <Fact>
    Public Sub AddThenUpdateGoesBackToInitialUnlessAHandlerVetoes()
        Dim bar As New DataManipBar
        bar.AllowAdd = True
        Dim veto As Boolean = True
        AddHandler bar.UpdateAdditionClicked, Sub(ByRef Success As Boolean) Success = Not veto

        Using Host.ShowOnForm(bar)
            Host.ClickButton(bar, "btnAddUpdate")
            Assert.Equal(DataManipBar.StateEnum.Adding, bar.CurrentState)
            Assert.Equal("Update", bar.Controls("btnAddUpdate").Text)

            ' With veto True the handler sets Success to False, so the bar stays in Adding.
            Host.ClickButton(bar, "btnAddUpdate")
            Assert.Equal(DataManipBar.StateEnum.Adding, bar.CurrentState)

            veto = False
            Host.ClickButton(bar, "btnAddUpdate")
            Assert.Equal(DataManipBar.StateEnum.Initial, bar.CurrentState)
            Assert.Equal("Add", bar.Controls("btnAddUpdate").Text)
        End Using
    End Sub

End Class
