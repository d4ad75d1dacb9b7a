''' <summary>
''' Opens the form and checks its start: 25 cell boxes, 40 clue labels, every cell blank, a pattern
''' from 0 to 4 and its clues shown.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub OpensWithEmptyCellsAndThePatternsClues()
        Using f = Open()
            Dim txt() As TextBox = Field(f, "txt")
            Assert.Equal(25, f.Controls.OfType(Of TextBox)().Count())
            Assert.Equal(40, f.Controls.OfType(Of Label)().Count())
            Assert.All(txt, Sub(cell) Assert.Equal("", cell.Text))
            Assert.InRange(CInt(Field(f, "CPtn")), 0, 4)
            AssertClues(f)
        End Using
    End Sub

End Class
