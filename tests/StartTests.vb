Public Class StartTests
    <Fact>
    Public Sub StartListsTheCodesOfRSBE01InTheWorkingFolder()
        MakeFolder(FourCodes)
        Using main = OpenMain()
            Assert.Equal({"Reverse Name Sort", "CSS Fix", "Unknown Code 1", "Tags in Replays"}, Items(main.ComboBox1))
            Assert.Equal({"8", "10", "30", "40"}, Items(main.ComboBox2))
            Assert.Equal({"8", "20", "10", "8"}, Items(main.ComboBox3))
            Assert.Equal("1 unknown code", main.Label3.Text)
        End Using
    End Sub
End Class
