''' <summary>
''' Checks that Fk turns the code held in Text into its Name, and turns a Name back into Text's
''' code, giving an empty Text and DBNull when nothing matches.
''' </summary>
Public Class FKComboBoxTests

    <Fact>
    Public Sub FkMapsBetweenTheDisplayValueAndTheKeyHeldInText()
        Using combo As New FKComboBox
            combo.Init(Host.Cities(), "Name", "Code")

            combo.Text = "MI"
            Assert.Equal("Milan", combo.Fk)

            combo.Fk = "Naples"
            Assert.Equal("NA", combo.Text)

            combo.Fk = "Paris"
            Assert.Equal("", combo.Text)
            Assert.Equal(DBNull.Value, combo.Fk)
        End Using
    End Sub

End Class
