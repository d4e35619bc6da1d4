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

    <Theory>
    <InlineData("other", "other.gct", "other.gct")>
    <InlineData("a", "a", "a")>
    <InlineData("a:b", "a:b", "..a:b")>
    Public Sub OpeningAnotherFileByNameAddsGctAndListsThatFile(answer As String, name As String, label As String)
        MakeFolder(FourCodes)
        WriteGct(name, TagsInReplays)
        Using main = OpenMain()
            Answering(Sub() main.StartUp(-2), answer)
            Assert.Equal(name, main.globalname)
            Assert.Equal(label, main.Label1.Text)
            Assert.Equal({"Tags in Replays"}, Items(main.ComboBox1))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutPasswordAndPMBRFileALockedCodeHidesTheWholeBody()
        MakeFolder(ReverseNameSort & "C2029CA800000021" & "0000000000000000")
        Using main = OpenMain()
            Assert.Equal({"Unknown Code"}, Items(main.ComboBox1))
            Assert.Equal({"8"}, Items(main.ComboBox2))
            Assert.Equal({"18"}, Items(main.ComboBox3))
            Assert.False(File.Exists("PMBR"))
        End Using
    End Sub
End Class
