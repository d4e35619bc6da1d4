''' <summary>How FindCode tells the codes apart and sizes them, and the file calls it reads through.</summary>
Public Class FindCodeTests
    Private Const EndLine As String = "E000000080008000"

    Private Shared Sub AssertListed(codes As String, names As String(), sizes As String())
        MakeFolder(codes)
        Using main = OpenMain()
            Assert.Equal(names, Items(main.ComboBox1))
            Assert.Equal(sizes, Items(main.ComboBox3))
        End Using
    End Sub

    <Fact>
    Public Sub CodesScannedToTheEndLine()
        AssertListed("2000000000000000" & "0416A90400000000" & EndLine &
                     "0610F9BC00000008" & "1111111122222222" & "3333333344444444" & EndLine,
                     {"Stage Freezer", "Tracklist Modifier"}, {"18", "20"})
    End Sub

    <Fact>
    Public Sub CodesWhoseSizeIsReadFromInside()
        ' Custom SSS: 0A data bytes after its 06407AAC line, rounded up to whole lines.
        Dim customSss = "046B8F5C00000000" & "06407AAC0000000A" & "1111111111111111" & "2222000000000000"
        ' Death Boundary Data: 10 bytes of data as its own first line says.
        Dim deathBoundary = "065A900000000010" & "1111111111111111" & "2222222222222222"
        ' Custom CSS V3: twelve lines, then as many bytes as the last byte of the twelfth says (0C, rounded to 10).
        Dim customCss = "0668310C00000030" & String.Concat(Enumerable.Repeat("3333333333333333", 10)) & "444444440000000C" &
                        "5555555555555555" & "6666666666666666"
        AssertListed(customSss & deathBoundary & customCss,
                     {"Custom SSS", "Death Boundary Data", "Custom CSS V3"}, {"20", "18", "70"})
    End Sub

    <Fact>
    Public Sub CostumeReplacementCountsItsBlocks()
        Dim block = "8000000090180B48" & "8000000190180BF8" & "AAAAAAAA00000000" & EndLine &
                    "1111111100000000" & "2222222200000000" & "6200000000000000"
        AssertListed(block & block, {"Character/Costume Replacement (2)"}, {"70"})
    End Sub

    <Fact>
    Public Sub NamesMadeFromTheCodesBytes()
        AssertListed("4A00000080AD89E0" & "0000005400000020" & "0000000000000000" &
                     "C285892800000003" & "0000002E00000000" & "0000004000000000" & "0000000000000000",
                     {"Wario has Ike's Sound Bank", "Snake has ID 64's IC-Constant"}, {"18", "20"})
    End Sub

    <Fact>
    Public Sub EachRunOfUnknownLinesIsOneCodeAndIsCounted()
        MakeFolder(TwoUnknownLines & ReverseNameSort & "1234567A00000000")
        Using main = OpenMain()
            Assert.Equal({"Unknown Code 1", "Reverse Name Sort", "Unknown Code 2"}, Items(main.ComboBox1))
            Assert.Equal({"8", "18", "20"}, Items(main.ComboBox2))
            Assert.Equal({"10", "8", "8"}, Items(main.ComboBox3))
            Assert.Equal("2 unknown codes", main.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutPasswordTheTauntBufferScaleIsLeftToTheUnknownLines()
        MakeFolder("C285B78400000004" & "1111111111111111" & "2222222222222222" & "3333333333333333" & "4444444444444444" & TagsInReplays)
        Using main As New MainForm
            ' One step of the scan first, so that a scan that stands still fails here and does not hang.
            Assert.Equal(16, main.FindCode())
            main.Show()
            Assert.Equal({"Unknown Code 1", "Tags in Replays"}, Items(main.ComboBox1))
            Assert.Equal({"8", "30"}, Items(main.ComboBox2))
            Assert.Equal({"28", "8"}, Items(main.ComboBox3))
        End Using
    End Sub

    <Fact>
    Public Sub ReadFromFileGivesZeroPairsPastTheEnd()
        MakeFolder("")
        Using main = OpenMain()
            Assert.Equal("F00000000000000000000000", main.ReadFromFile(8, "RSBE01.gct", 12))
        End Using
    End Sub

    <Fact>
    Public Sub HexStringToByteArrayTakesEitherCase()
        Assert.Equal(New Byte() {&H1F, &HA0, &HBC}, MainForm.HexStringToByteArray("1fA0bC"))
    End Sub
End Class
