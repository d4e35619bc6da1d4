Option Explicit On
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Examines the 16 bytes at CurrentOffset. If they begin a recognised code, it appends the name
    ''' to ComboBox1, the start to ComboBox2 and the length in bytes to ComboBox3, the last two as
    ''' hex text, then returns the offset just past the code. FindCodes assigns that return to
    ''' CurrentOffset, so every call moves on by at least 8. Lines that match nothing are merged
    ''' into a running "Unknown Code" entry by the tail at the end, using CurrentSize and NotFound,
    ''' which FindCodes resets after each match.
    ''' </summary>
    Function FindCode() As Integer
        ' Cleared on every call and set to True only by the two unknown-line paths. FindCodes
        ' checks it to decide whether CurrentSize starts over.
        NotFound = False
        ' Read results are compared as hex text, two characters per byte, so these 16 bytes span
        ' two 8-byte lines in 32 characters; Substring(16, 8) is the first word of the second
        ' line. Matching runs through one long If chain, then a second chain starting with the PAL
        ' file patch, then the unknown tail. A branch that matches but does not Return falls
        ' through to the later checks.
        Dim bytes As String = ReadFromFile(CurrentOffset, globalname, 16)

        ' Matches a terminator line E000000080008000 followed by the first word of the patch, so
        ' the entry begins at the terminator itself.
        If bytes.Substring(0, 24) = "E000000080008000225664EC" Then
            Dim Size As Integer = 115
            If ReadFromFile(CurrentOffset + 159, globalname, 1) = "20" Then
                Size = 114
                ComboBox1.Items.Add("File Patch 3.5.1")
            Else : ComboBox1.Items.Add("File Patch 3.5.1 (longer)")
            End If
            ' The start is stored as hex text; ShowCode and the delete and replace paths parse it
            ' back with HexNumber.
            ComboBox2.Items.Add(Hex(CurrentOffset))
            ComboBox3.Items.Add(Hex(Size * 8))
            ' The returned offset becomes CurrentOffset in FindCodes, so the next call starts
            ' exactly after this entry.
            Return (CurrentOffset + Size * 8)
        ElseIf bytes.Substring(16, 8) = "2256606C" Then
            ComboBox1.Items.Add("File Patch 3.5.1 (JAP)")
            ComboBox2.Items.Add(Hex(CurrentOffset))
            ComboBox3.Items.Add(Hex(912))
            Return (CurrentOffset + 912)
        ElseIf bytes.Substring(0, 12) = "480000008067" Then
            Dim Text As String
            If bytes.Substring(12, 4) = "2FA8" Then
                Text = "Player 1"
            ElseIf bytes.Substring(12, 4) = "2FB4" Then
                Text = "Player 2"
            ElseIf bytes.Substring(12, 4) = "2FC0" Then
                Text = "Player 3"
            ElseIf bytes.Substring(12, 4) = "2FCC" Then
                Text = "Player 4"
            End If
            Dim c As Integer = 0
            ' Steps 8 bytes at a time, starting at the entry's own first line, until a whole line
            ' equals the terminator. The stored length adds 8 so the terminator belongs to this
            ' entry. Example: a terminator at +0x28 (c = 40) gives length 48, stored as "30", and
            ' the next scan starts after it.
            While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
            ComboBox1.Items.Add(Text & "'s texture is shared")
            ComboBox2.Items.Add(Hex(CurrentOffset))
            ComboBox3.Items.Add(Hex(c + 8))
            Return (CurrentOffset + c + 8)
        ElseIf bytes.Substring(0, 2) = "4A" Then
            ' Fixed-length entry: 160 bytes, that is 20 lines, stored as "A0".
            If bytes.Substring(0, 16) = "4A00000080F59A60" Then
                ComboBox1.Items.Add("Colored Shields")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(160))

                Return (CurrentOffset + 160)
            ElseIf bytes.Substring(0, 32) = "4A00000090180B443800000000FF0A00" Then
                ComboBox1.Items.Add("Training Mode - Train Alone")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(24))
                Return (CurrentOffset + 24)
            ElseIf bytes.Substring(0, 32) = "4A00000090180F3A38000000FF000004" Then
                ' Variable length: the scan runs from the first line to the next terminator and
                ' includes it, as in the texture branch.
                Dim c As Integer = 0
                ComboBox1.Items.Add("Deadlands")
                While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c + 8))
                Return (CurrentOffset + c + 8)
            ElseIf bytes.Substring(0, 32) = "4A00000090180F3A3800000000000028" Then
                Dim c As Integer = 0
                ComboBox1.Items.Add("Warioman Fix")
                ' This scan stops at E000000180008000 instead of the usual terminator, so a plain
                ' terminator line inside the code is passed over.
                While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000180008000" : c += 8 : End While
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c + 8))
                Return (CurrentOffset + c + 8)
            ElseIf bytes.Substring(0, 16) = "4A0000008077F908" Then
                ComboBox1.Items.Add("Control Loser on Victory Screen")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(40))
                Return (CurrentOffset + 40)
            ElseIf bytes.Substring(0, 32) = "4A00000090180B443800000000FF0800" Then
                ComboBox1.Items.Add("3 Player Home-Run Contests")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(24))
                Return (CurrentOffset + 24)
            ElseIf bytes.Substring(0, 16) = "4A00000080AD89E0" Then
                ' Both names default to "xxx", so an unrecognised byte still gives a readable
                ' entry of the fixed 24 bytes.
                Dim a As String = "xxx", b As String = "xxx"
                ' Characters 22-23 are the last byte of the second line's first word; characters
                ' 30-31, tested below, are the last of the 16 bytes read.
                If bytes.Substring(22, 2) = "54" Then
                    a = "Wario"
                ElseIf bytes.Substring(22, 2) = "8C" Then
                    a = "Rob"
                ElseIf bytes.Substring(22, 2) = "64" Then
                    a = "Olimar"
                End If
                If bytes.Substring(30, 2) = "20" Then
                    b = "Ike"
                ElseIf bytes.Substring(30, 2) = "13" Then
                    b = "Marth"
                ElseIf bytes.Substring(30, 2) = "1F" Then
                    b = "Lucario"
                End If
                ComboBox1.Items.Add(a & " has " & b & "'s Sound Bank")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(24))
                Return (CurrentOffset + 24)
            ElseIf (HexStringToNumber(bytes.Substring(0, 16)) = 5332261961222586368 And HexStringToNumber(ReadFromFile(CurrentOffset + 8, globalname, 8)) = 1592484881634426968) Then
                ' ProjectM decides whether this match is named. With it off, ForbiddenDetect
                ' resets the lists to one placeholder and moves CurrentOffset to FileSize - 16. No
                ' Return follows, so control runs on through the second chain, which has no
                ' pattern for such a line, to the unknown tail. The tail turns the placeholder
                ' into one entry and returns FileSize - 8.
                If ProjectM Then
                    ComboBox1.Items.Add(DecryptString("Button Mapping Extension (The choice is yours!)"))
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(120))
                    Return (CurrentOffset + 120)
                Else
                    ' The gated branches below that call ForbiddenDetect end the same way: the
                    ' whole file between its first and last 8 bytes is listed as one entry.
                    ForbiddenDetect()
                End If
            ElseIf (HexStringToNumber(bytes.Substring(0, 16)) = 5332261961222586368 And HexStringToNumber(ReadFromFile(CurrentOffset + 8, globalname, 8)) = 1592485362670764064) Then
                If ProjectM Then
                    ComboBox1.Items.Add(DecryptString("Button Mapping Extension (The choice is yours!)"))
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(80))
                    Return (CurrentOffset + 80)
                Else
                    ForbiddenDetect()
                End If
            End If
        Else
            ' Lines that do not start 4A and do not match the three earlier patterns arrive here.
            ' A few patterns are tried first, then groups by leading byte: 04, then 06 or 07, then
            ' the rest.
            If bytes.Substring(0, 8) = "24494A98" Then
                ' Only the first word is compared, so any second word is accepted; the entry is 72
                ' bytes (9 lines, "48").
                ComboBox1.Items.Add("Default Settings Standard")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(72))
                Return (CurrentOffset + 72)
            ElseIf bytes.Substring(16, 8) = "0416A904" Then
                Dim c As Integer = 0
                ComboBox1.Items.Add("Stage Freezer")
                While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c + 8))
                Return (CurrentOffset + c + 8)
            ElseIf bytes.Substring(0, 16) = "211973CC7CC6F82E" Then
                ComboBox1.Items.Add("Unrestricted Control Editing")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(88))
                Return (CurrentOffset + 88)
            ElseIf bytes.Substring(0, 16) = "2119E99C4182001C" Then
                ' Fixed 40 bytes: the two compared lines and three more.
                ComboBox1.Items.Add("Copy Submit Data")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(40))
                Return (CurrentOffset + 40)
            ElseIf ReadFromFile(CurrentOffset, globalname, 12) = "E00000008000800004043B20" Then
                Dim c As Integer = 8
                While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                ' A 04043B34 word straight after that terminator marks the v2.0 layout, which adds
                ' 248 bytes (31 lines) beyond it. Example: a terminator at c = 64 gives 72 bytes;
                ' with v2.0, c becomes 312 and the length 320 ("140").
                If ReadFromFile(CurrentOffset + c + 8, globalname, 4) = "04043B34" Then
                    c += 248
                    ComboBox1.Items.Add("Stage Roster Expansion System v2.0")
                Else
                    ComboBox1.Items.Add("Stage Roster Expansion System")
                End If
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c + 8))
                Return (CurrentOffset + c + 8)
            ElseIf bytes.Substring(0, 2) = "04" Then
                If bytes.Substring(0, 8) = "046B8F5C" Then
                    Dim c As Integer = 0
                    ComboBox1.Items.Add("Custom SSS")
                    ' Steps through whole lines but compares only each line's first word against
                    ' 06407AAC, so c ends at the offset of that line.
                    While Not ReadFromFile(CurrentOffset + c, globalname, 4) = "06407AAC" : c += 8 : End While
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ' The last byte of that line (offset c + 7) is added to c, and the next line
                    ' rounds the sum up to a multiple of 8. Example: c = 24 and byte 0x1E (30)
                    ' give 54, rounded to 56, so the length is 64 ("40").
                    c += Int32.Parse(ReadFromFile(CurrentOffset + c + 7, globalname, 1), System.Globalization.NumberStyles.HexNumber)
                    If c Mod 8 <> 0 Then c += 8 - c Mod 8
                    ComboBox3.Items.Add(Hex(c + 8))
                    Return (CurrentOffset + c + 8)
                ElseIf bytes.Substring(0, 16) = "0469F6007C002051" Then
                    ComboBox1.Items.Add("Reverse Name Sort")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "041C72DC38600002" Then
                    Dim c As Integer = 0
                    ComboBox1.Items.Add("Custom Sound Engine")
                    ' Stops on a full-line match and stores c + 16, so the entry ends one line
                    ' after the matched line. Example: a match at c = 64 gives length 80 ("50").
                    While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "637B2F90819D0000" : c += 8 : End While
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c + 16))
                    Return (CurrentOffset + c + 16)
                ElseIf bytes.Substring(0, 16) = "046A0C68C2000000" Then
                    ' Fixed 32 bytes (4 lines, "20").
                    ComboBox1.Items.Add("CSS Fix")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(32))
                    Return (CurrentOffset + 32)
                ElseIf bytes.Substring(0, 16) = "04817B68C0220020" Then
                    ' The entry is exactly the two compared lines, 16 bytes.
                    ComboBox1.Items.Add("Tripping Rate Mod (PAL)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(16))
                    Return (CurrentOffset + 16)
                ElseIf bytes.Substring(0, 16) = "0404B14038A00000" Then
                    ComboBox1.Items.Add("Tags in Replays")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 8) = "040E5DE8" Then
                    ' Only the first word is compared; the entry is 24 bytes (3 lines, "18").
                    ComboBox1.Items.Add("Infinite Replays")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(24))
                    Return (CurrentOffset + 24)
                ElseIf bytes.Substring(0, 8) = "040EB804" Then
                    ComboBox1.Items.Add("Allow Replays Longer Than Three Minutes")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0409E93460000000" Then
                    ComboBox1.Items.Add("Unrestricted Replay Camera")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(48))
                    Return (CurrentOffset + 48)
                ElseIf bytes.Substring(0, 16) = "04693D5038800004" Then
                    ComboBox1.Items.Add("CSS fixes for Samus/ZSS and Zelda/Sheik V2.1")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(48))
                    Return (CurrentOffset + 48)
                ElseIf bytes.Substring(0, 16) = "046B841C48000040" Then
                    ComboBox1.Items.Add("Disable Custom Stages v1.1")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "046900E860000000" Then
                    ComboBox1.Items.Add("Regular Zelda Icon (CSS)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0405055038000000" Then
                    ComboBox1.Items.Add("Ignore Handicap")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 32) = "040A7D604E80002004109D8838800001" Then
                    ComboBox1.Items.Add("Unrestricted Pause camera")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(16))
                    Return (CurrentOffset + 16)
                ElseIf bytes.Substring(0, 16) = "0468D4202C060001" Then
                    ComboBox1.Items.Add("1 player matches")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0468D53438600000" Then
                    ComboBox1.Items.Add("1 team matches")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "046847C460000000" Then
                    ComboBox1.Items.Add("Hold Shield for Giga & Company")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(40))
                    Return (CurrentOffset + 40)
                ElseIf bytes.Substring(0, 16) = "0477F8EC60000000" Then
                    ComboBox1.Items.Add("Alloy Victory/Loss Poses")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "040C464C48000184" Then
                    ComboBox1.Items.Add("Allow More Than 1000 Replays/Stages/Snapshots")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0445545C00001FD8" Then
                    ' Counting starts past the first line and continues while lines begin with the
                    ' 2-byte word 0445.
                    Dim c As Integer = 8
                    ComboBox1.Items.Add("Wii Remote Sound Effects are FAILURE")
                    ' The loop compares 2 bytes (4 characters), so only the start of each line's
                    ' first word counts.
                    While ReadFromFile(CurrentOffset + c, globalname, 2) = "0445" : c += 8 : End While
                    ' An optional 040AF85038640000 line after the run is absorbed. The stored
                    ' length is c, without the usual + 8, because c already points past the last
                    ' counted line. Example: three 0445 lines after the first plus the optional
                    ' line give c = 40.
                    If ReadFromFile(CurrentOffset + c, globalname, 8) = "040AF85038640000" Then c += 8
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c))
                    Return (CurrentOffset + c)
                ElseIf bytes.Substring(0, 16) = "046F3DA460000000" Then
                    ComboBox1.Items.Add("Online Handicap Disable")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "046AFD6848000040" Then
                    ComboBox1.Items.Add("Disable Custom Stages v1.1 (PAL)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "04B83B103F800000" Then
                    ComboBox1.Items.Add("Electric Hitlag Constant (PAL)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0485422C38830003" Then
                    ComboBox1.Items.Add("Triple jump glitch fix (PAL)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318084402833784832 Then
                    ' Fixed 8 bytes when named, so the next call starts on the very next line.
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("BTR!Bvqtns" & ChrW(31) & "Tofde"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 340156926948715179 Then
                    If ProjectM Then
                        Dim sizecode As Integer = 16
                        ComboBox1.Items.Add(DecryptString("Button mapping extension"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        If ReadFromFile(CurrentOffset + 40, globalname, 8) = "6000000000000000" Then sizecode = 48
                        ComboBox3.Items.Add(Hex(sizecode))
                        Return (CurrentOffset + sizecode)
                    Else
                        ForbiddenDetect()
                    End If

                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321693086038098028 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Disable Current Play Screen (SSS)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326189764197649728 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Cjrbamd!Ufquhd`m" & ChrW(31) & "Cnpru" & ChrW(31) & "pm!Svlckf" & ChrW(31) & "LA"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326364155432927232 Then
                    ComboBox1.Items.Add(DecryptString("BTR Move Window Request"))
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326355530735944768 Then
                    ComboBox1.Items.Add(DecryptString("Do`ckf" & ChrW(31) & "Uqbifbunsx!CJ" & ChrW(31) & "Cdmnx" & ChrW(31) & "Utnamd"))
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307743632382099463 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Vbqjn!Bprutnd!Rxhubi"))
                        Dim sizecode As Integer = 6
                        If ReadFromFile(CurrentOffset + 48, globalname, 8) = "04AD809800000000" Then sizecode = 7
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(sizecode * 8))
                        Return (CurrentOffset + sizecode * 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 317567099675353158 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Codemaker Flight Fix"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318425973538160640 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Smasher Spawn System ASM"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318018504018100288 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Enable custom images at debug menu"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 317695348061503488 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Alternative Stage Engine"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 313598532869160960 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Disable victory screens for sound"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 330079765335834626 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Bbrukf" & ChrW(31) & "Thfff" & ChrW(31) & "Tjjot" & ChrW(31) & "X`mj.nge!obqu"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 292476519870103552 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Scroll Modular Menus (Cum)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 313589496164198960 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Codemaker Encryption System"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 73013272 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Disable replay saving"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321675683233267712 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Custom Actions"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 74158584 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Full Boxart Expansion (XL Only)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(32))
                        Return (CurrentOffset + 32)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf bytes.Substring(0, 16) = "04A8BDAC60000000" Then
                    ComboBox1.Items.Add("P.Trainer Infinite Stamina")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "0481CB34C0220020" Then
                    ' This and the next branch share the first word 0481CB34; the second word
                    ' decides between 16 and 8 bytes.
                    ComboBox1.Items.Add("Tripping Rate Modifier")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(16))
                    Return (CurrentOffset + 16)
                ElseIf bytes.Substring(0, 16) = "0481CB34EC210828" Then
                    ComboBox1.Items.Add("No Random Tripping")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "04AD803000000000" Then
                    ' Fixed 80 bytes (10 lines, "50"); the next branch is 96 bytes (12 lines,
                    ' "60").
                    ComboBox1.Items.Add("No Entry Data")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(80))
                    Return (CurrentOffset + 80)
                ElseIf bytes.Substring(0, 16) = "04AD806800000000" Then
                    ComboBox1.Items.Add("No Result Data")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(96))
                    Return (CurrentOffset + 96)
                ElseIf bytes.Substring(0, 16) = "04858DCC38830003" Then
                    ComboBox1.Items.Add("Triple Jump Glitch Fix")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 16) = "04B0B82C00000002" Then
                    ComboBox1.Items.Add("No T-Pose")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                ElseIf bytes.Substring(0, 5) = "04B0B" Then
                    Dim Text As String
                    If bytes.Substring(5, 3) = "33C" Then
                        Text = "Yoshi has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "3E4" Then
                        Text = "Pikachu has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "41C" Then
                        Text = "Luigi has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "4C4" Then
                        Text = "Bowser has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "56C" Then
                        Text = "Sheik has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "6F4" Then
                        Text = "Wario has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "79C" Then
                        Text = "ZSS has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "844" Then
                        Text = "Diddy has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "8EC" Then
                        Text = "Squirtle has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "924" Then
                        Text = "Ivysaur has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "994" Then
                        Text = "Lucario has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "C6C" Then
                        Text = "Snake has no Crawl"
                    ElseIf bytes.Substring(5, 3) = "9E8" Then
                        Text = "Rob has Marth's Jab"
                    Else
                        Text = "Unknown"
                    End If
                    ' All these variants are 8 bytes, the single line that was matched.
                    If Text <> "Unknown" Then
                        ComboBox1.Items.Add(Text)
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 71441236 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Sakurai Angel Hyrulean Melee"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(64))
                        Return (CurrentOffset + 64)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325895385522372608 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("1P Up B Distance Modify"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(24))
                        Return (CurrentOffset + 24)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 289508885935554788 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("B.Ruhdj!Rfs!sp" & ChrW(31) & "Bsu`dj!ns" & ChrW(31) & "Tofbj`m" & ChrW(31) & "Enfro&u" & ChrW(31) & "Bktn!Hoovs!Ivlq"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 289644606748884993 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Unlimited Win2Win Nonsense"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326318989154189344 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Stage Builder Public Version"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326352129121845324 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Do`ckf" & ChrW(31) & "BREH!Cpvovbqer!vihmd!Fsnvmede" & ChrW(31) & "w0/0"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325887362120810924 Then
                    ' When named, this entry is 392 bytes (49 lines, stored as "188").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Lucario's Revellion M 3.4.1"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(392))
                        Return (CurrentOffset + 392)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 340156720849354752 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Lfkfd!270!@ofmd"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(24))
                        Return (CurrentOffset + 24)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 337050909637072650 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Fm`objmh" & ChrW(31) & "Ckpv!Siqfrinmc!ht" & ChrW(31) & "Qgbmunn" & ChrW(31) & "Ihu" & ChrW(31) & "Ugsdtgpke"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 340166718422777856 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Abrf" & ChrW(31) & "Uqjoqhof!Qbsf" & ChrW(31) & "pm!@dsjno" & ChrW(31) & "52!ht" & ChrW(31) & "1"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321659087076982820 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Disable CSS Battle Timer (In VS mode)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 337309399095097912 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Disable Post Battle Effect"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(96))
                        Return (CurrentOffset + 96)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321279000053809152 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Return Stamina Infinite Back to Pokemon Trainer"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325825737930047524 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Modular Minister App for CSS Background Select"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321496170780164096 Then
                    ' When named, this entry is 424 bytes (53 lines, "1A8").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Custom Stage Engine Bullshit"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(424))
                        Return (CurrentOffset + 424)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321498147874275340 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Bubble Down"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326818236555329536 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Flag Battle Immunity"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 321746552076697640 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Item Toss Stop Control"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 322366041718001744 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Smash Bros Battlemap"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325394024737283974 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Es`ojmho" & ChrW(31) & "C`eff" & ChrW(31) & "TEY" & ChrW(31) & "Nnehghfq"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 358598073407609242 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Lfkfd!Bi`s`dsfq!Ovrihof!Lfbi`ohdr"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 358810604519030863 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Leaves point to zero slot bug"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(80))
                        Return (CurrentOffset + 80)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325311922402492428 Then
                    ' When named, this entry is 624 bytes (78 lines, "270").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("PopsWinphus Action Space Extension (exclamation point)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(624))
                        Return (CurrentOffset + 624)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 359031778154905861 Then
                    ' When named, this entry is 152 bytes (19 lines, "98").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Imperial Glyph"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(152))
                        Return (CurrentOffset + 152)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 358935364729045008 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Fmhedtspo!'x.p" & ChrW(31) & "Ktno!Qflpubk*"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 340178349194215426 Then
                    ' When named, this entry is 184 bytes (23 lines, "B8").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Cbri" & ChrW(31) & "E`objmh" & ChrW(31) & "'" & ChrW(31) & "E`tg!Qpkm" & ChrW(31) & "Xhocpv!ht" & ChrW(31) & "4" & ChrW(31) & "Gqblfr!u3-2"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(184))
                        Return (CurrentOffset + 184)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326077337516900352 Then
                    ' When named, this entry is 336 bytes (42 lines, "150").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Grab Height Mod Extension (Top Secret)"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(336))
                        Return (CurrentOffset + 336)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 358938422745759744 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Deff" & ChrW(31) & "Hqbat" & ChrW(31) & "Eht`ckfc!Cvqjmh" & ChrW(31) & "E`n`hd!@dsjnor"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 359209143124492288 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Ljrtepnu" & ChrW(31) & "jr!EG`ckf+!bbm!fs`c" & ChrW(31) & "fchdt+!gbr!`jq!bpmuqpk-" & ChrW(31) & "bme" & ChrW(31) & "hnfr!hosp" & ChrW(31) & "utnamd!ns" & ChrW(31) & "i`sc!kbmehof!u4"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(152))
                        Return (CurrentOffset + 152)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 324764075569578080 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Sshqojmh" & ChrW(31) & "S`ud!Lpcjejds" & ChrW(31) & "w0/0"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325868945040998420 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Stock Life Return after Knockout"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 317697014508814336 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Codemaker Interface Script"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(48))
                        Return (CurrentOffset + 48)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 317987749032361996 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("@mkpv!cjrbamde" & ChrW(31) & "o`ndt"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 317988007610358648 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Alternative Result Engine"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318901254216482836 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Input Lagless Ability"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307744922991616336 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("CS-!Lbqjn!Bprutndt"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(48))
                        Return (CurrentOffset + 48)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307742790568381440 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Ojjbbit!Bprutnd!Em`hr"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 325610783140478927 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Super Shy Guy Minigame"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307744147744227841 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Ybqe" & ChrW(31) & "Sde" & ChrW(31) & "Udbl!Lpcjejds"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307743357487022081 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Lbqug!Amtf" & ChrW(31) & "Udbl!Lpcjejds"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307744199300612097 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString(""))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 307747328173302064 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Ijfhy!Bsnxm!Bprutnd!BF" & ChrW(31) & "Wdsrjno"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(32))
                        Return (CurrentOffset + 32)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 319133869645234236 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Infinite Costume Colors"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318506649641811968 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Cfebtms!RTR!Bvqtns" & ChrW(31) & "Qnthuhpm"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 289632134157570047 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Extended Action Nodes"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 289611466781229057 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Yoshi's flutter after using up and guard"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 318269447078940671 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Frame Delay Modifier"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 71652448 Then
                    Dim c As Integer = 0
                    While ReadFromFile(CurrentOffset + c * 8, globalname, 4).Substring(0, 5) = "04455" : c += 1 : End While
                    ' The name depends only on the second word of the first line; the counted
                    ' length is the same for both names.
                    If bytes.Substring(8, 8) = "80455334" Then
                        ComboBox1.Items.Add("All Roster has Costume Offset FIX")
                    Else
                        ComboBox1.Items.Add("All roster use their own expanded slots")
                    End If
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c * 8))
                    Return (CurrentOffset + c * 8)
                ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 71655808 Then
                    Dim c As Integer = 0
                    While ReadFromFile(CurrentOffset + c * 8, globalname, 4).Substring(0, 5) = "04456" : c += 1 : End While
                    If bytes.Substring(8, 8) = "80456054" Then
                        ComboBox1.Items.Add("All Roster has Costume Offset FIX (PAL)")
                    Else
                        ComboBox1.Items.Add("All roster use their own expanded slots (PAL)")
                    End If
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c * 8))
                    Return (CurrentOffset + c * 8)
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 289730403151905100 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Ru`hd!Binjbf" & ChrW(31) & "S`ocpl!Ejw"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326327218714181632 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Dynamix Effect Fix"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(8))
                        Return (CurrentOffset + 8)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 326420385144766464 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Animation Restoration Engine V"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(184))
                        Return (CurrentOffset + 184)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 340157184681705472 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("HD,C`thd" & ChrW(31) & "bme" & ChrW(31) & "Tdorjsjujsz" & ChrW(31) & "Bckttsndost"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(496))
                        Return (CurrentOffset + 496)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 358603844793401407 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString(""))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(40))
                        Return (CurrentOffset + 40)
                    Else
                        ForbiddenDetect()
                    End If
                End If
            ElseIf bytes.Substring(0, 2) = "06" Or bytes.Substring(0, 2) = "07" Then
                ' Scans from the first line to the terminator and includes it, as for the other
                ' scanned entries.
                If bytes.Substring(0, 8) = "0610F9BC" Then
                    Dim c As Integer = 0
                    ComboBox1.Items.Add("Tracklist Modifier")
                    While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c + 8))
                    Return (CurrentOffset + c + 8)
                ElseIf bytes.Substring(0, 16) = "066858240000000C" Then
                    Dim c As Integer = Int32.Parse(ReadFromFile(CurrentOffset + 39, globalname, 1), System.Globalization.NumberStyles.HexNumber)
                    If c Mod 8 <> 0 Then c = c - c Mod 8 + 8
                    c = CInt(c / 8 + 5)
                    ComboBox1.Items.Add("Custom Random V1")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c * 8))
                    Return (CurrentOffset + c * 8)
                ElseIf bytes.Substring(0, 16) = "06407BD00000000E" Then
                    Dim d As Integer = 11
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    If ReadFromFile(CurrentOffset + 24, globalname, 4) = "C2815524" Then
                        ComboBox1.Items.Add("Alloys don't crash and Others don't wreck My Music V2")
                        d = 21
                    Else : ComboBox1.Items.Add("Independent Pokemon Engine +no wreck My Music V2") : End If
                    ComboBox3.Items.Add(Hex(d * 8))
                    Return (CurrentOffset + d * 8)
                ElseIf bytes.Substring(0, 16) = "0668310C00000030" Then
                    Dim c As Integer = 96
                    ComboBox1.Items.Add("Custom CSS V3")
                    c += Int32.Parse(ReadFromFile(CurrentOffset + 95, globalname, 1), System.Globalization.NumberStyles.HexNumber)
                    If c Mod 8 <> 0 Then c = c - c Mod 8 + 8
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c))
                    Return (CurrentOffset + c)
                ElseIf bytes.Substring(0, 8) = "065A9000" Then
                    ' Characters 14-15 are the last byte of the first line, and that many bytes
                    ' follow the first line with no rounding. Example: 0x20 gives 32 + 8 = 40
                    ' ("28").
                    Dim c As Integer = Int32.Parse(bytes.Substring(14, 2), System.Globalization.NumberStyles.HexNumber)
                    ComboBox1.Items.Add("Death Boundary Data")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c + 8))
                    Return (CurrentOffset + c + 8)
                ElseIf bytes.Substring(0, 16) = "066FF9A000000014" Then
                    ComboBox1.Items.Add("pfmenu2 fixes (sc_title and mu_menumain)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(64))
                    Return (CurrentOffset + 64)
                ElseIf bytes.Substring(0, 16) = "064564D00000000C" Then
                    ComboBox1.Items.Add("DDD Result Name Modifier")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(24))
                    Return (CurrentOffset + 24)
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 457837672598077576 Then
                    ' When named, this entry is 680 bytes (85 lines, "2A8").
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("Bvrunn" & ChrW(31) & "Qgzrjbt" & ChrW(31) & "Fmhhod!'Ttc`dsjnor!Nugfq*"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(680))
                        Return (CurrentOffset + 680)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 457715970404777992 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString(""))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(16))
                        Return (CurrentOffset + 16)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 462215824820666376 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString(""))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(32))
                        Return (CurrentOffset + 32)
                    Else
                        ForbiddenDetect()
                    End If
                ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 457835404855345232 Then
                    If ProjectM Then
                        ComboBox1.Items.Add(DecryptString("KB" & ChrW(31) & "W`shbamdt" & ChrW(31) & "Fwq`orjno" & ChrW(31) & "Txtsfl"))
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(88))
                        Return (CurrentOffset + 88)
                    Else
                        ForbiddenDetect()
                    End If
                Else
                    ' The remaining 06 and 07 patterns are compared as positive numbers. The two
                    ' variants here are both 120 bytes (15 lines).
                    If HexStringToNumber(bytes.Substring(0, 16)) = 481183104774439024 Then
                        ComboBox1.Items.Add("Characters have 10 Costumes")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(120))
                        Return (CurrentOffset + 120)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 481110674445959280 Then
                        ComboBox1.Items.Add("Characters have 10 Costumes (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(120))
                        Return (CurrentOffset + 120)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 451858820424007708 Then
                        ' The length is 5 lines (40 bytes) whichever way the zero-line test comes
                        ' out, as c is 5 on both paths; the same holds for the next branch.
                        ComboBox1.Items.Add("Costume Color offset FIX")
                        Dim c As Integer = 5
                        If ReadFromFile(CurrentOffset + 32, globalname, 8) = "0000000000000000" Then c = 5
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(c * 8))
                        Return (CurrentOffset + c * 8)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 451873251514122268 Then
                        ComboBox1.Items.Add("Costume Color offset FIX (PAL)")
                        Dim c As Integer = 5
                        If ReadFromFile(CurrentOffset + 32, globalname, 8) = "0000000000000000" Then c = 5
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(c * 8))
                        Return (CurrentOffset + c * 8)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 513424874509697052 Then
                        ComboBox1.Items.Add("New Wario's own Costume offset [12 Costumes]")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(40))
                        Return (CurrentOffset + 40)
                    ElseIf HexStringToNumber(bytes.Substring(8, 8)) = 968 Then
                        ComboBox1.Items.Add("Custom CSS expansion slots")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(976))
                        Return (CurrentOffset + 976)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 457211363287105680 Then
                        ' When named, this entry is 384 bytes (48 lines, "180").
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("@TCJ" & ChrW(31) & "xhug!B.Ruhdj!%!CJ.TCJ.BREH!Hoovst" & ChrW(31) & "Tbbkfc!vjsiho" & ChrW(31) & "b" & ChrW(31) & "2-1/340000!Qbcjtt"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(384))
                            Return (CurrentOffset + 384)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 503287738078855208 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Ru`md!Lpuf" & ChrW(31) & "Rtftf" & ChrW(31) & "S`uhpr!Lpcjejds"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(48))
                            Return (CurrentOffset + 48)
                        Else
                            ForbiddenDetect()
                        End If
                    End If
                End If
            Else
                ' Other leading bytes. Patterns for 46, 28 and 02 are tried first, then a 20
                ' group, otherwise a chain for 22 and 2A; after this If comes a separate test for
                ' C2 lines.
                If bytes.Substring(0, 16) = "4600001000000000" Then
                    Dim c As Integer = 0
                    ComboBox1.Items.Add("Alternate Stage Loader Data")
                    While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c + 8))
                    Return (CurrentOffset + c + 8)
                ElseIf bytes.Substring(0, 8) = "28708CEB" Then
                    Dim c As Integer = 0
                    ComboBox1.Items.Add("Brandle's Song Loader")
                    While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(c + 8))
                    Return (CurrentOffset + c + 8)
                ElseIf bytes.Substring(0, 16) = "02B84F4800030001" Then
                    ComboBox1.Items.Add("Hitstun modifier (PAL)")
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(16))
                    Return (CurrentOffset + 16)
                ElseIf bytes.Substring(0, 2) = "20" Then
                    If bytes.Substring(0, 16) = "2057FFF800000001" Then
                        ComboBox1.Items.Add("Animation Engine Initialization")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(112))
                        Return (CurrentOffset + 112)
                    ElseIf bytes.Substring(0, 16) = "205A9E4080457570" Then
                        ' This and the other loader variant below are both 256 bytes (32 lines,
                        ' "100").
                        ComboBox1.Items.Add("Dynamic SD Loader v1.1 (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(256))
                        Return (CurrentOffset + 256)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = 2331336251455569921 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Bvrunn" & ChrW(31) & "Qgzrjbt" & ChrW(31) & "Fmhhod!Hohuhbkjybsjno"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(120))
                            Return (CurrentOffset + 120)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf bytes.Substring(0, 16) = "205A808080456FF0" Then
                        ComboBox1.Items.Add("Dynamic SD Loader v1.1")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(256))
                        Return (CurrentOffset + 256)
                    ElseIf bytes.Substring(0, 16) = "20BDE868805A8080" Then
                        ComboBox1.Items.Add("gct Loader")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(80))
                        Return (CurrentOffset + 80)
                    ElseIf bytes.Substring(0, 16) = "2057000000D0C0DE" Then
                        ComboBox1.Items.Add("Execute gct")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(40))
                        Return (CurrentOffset + 40)
                    End If
                Else
                    ' This and the other SD Files pattern are both 624 bytes (78 lines).
                    If bytes.Substring(0, 16) = "225A9DC0C0DE8001" Then
                        ComboBox1.Items.Add("SD Files (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(624))
                        Return (CurrentOffset + 624)
                    ElseIf bytes.Substring(0, 16) = "225664EC00000000" Then
                        ' Fixed 272 bytes (34 lines, "110"). Because it is compared from the first
                        ' word, it does not clash with the terminator-first patch tested at the
                        ' start.
                        ComboBox1.Items.Add("File Replacement v2.1a")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(272))
                        Return (CurrentOffset + 272)
                    ElseIf bytes.Substring(0, 16) = "225A8000C0DE8001" Then
                        ComboBox1.Items.Add("SD Files")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(624))
                        Return (CurrentOffset + 624)
                    ElseIf bytes.Substring(0, 16) = "2A4955C200002000" Then
                        Dim c As Integer = 0
                        ComboBox1.Items.Add(".brstm File Volume")
                        ' Scans for D0010090D001008C instead of the usual terminator.
                        While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "D0010090D001008C" : c += 8 : End While
                        ' A 6000000000000000 line straight after the matched line is absorbed.
                        ' Example: a match at c = 48 followed by that line gives c = 56 and a
                        ' length of 64.
                        If ReadFromFile(CurrentOffset + c + 8, globalname, 8) = "6000000000000000" Then c += 8
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(c + 8))
                        Return (CurrentOffset + c + 8)
                    End If
                End If
                ' A separate If, so C2 lines reach it after the 22/2A tests fail.
                If bytes.Substring(0, 2) = "C2" Then
                    If bytes.Substring(0, 8) = "C2931438" Then
                        ComboBox1.Items.Add("Death Boundary Mod")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(240))
                        Return (CurrentOffset + 240)
                    ElseIf bytes.Substring(0, 8) = "C26B7A6C" Then
                        ComboBox1.Items.Add("Enable Random Expansion Stages")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(48))
                        Return (CurrentOffset + 48)
                    ElseIf bytes.Substring(0, 8) = "C23FA360" Then
                        ComboBox1.Items.Add("Alternate Stage Loader v1.1")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(296))
                        Return (CurrentOffset + 296)
                    ElseIf bytes.Substring(0, 16) = "C268494000000002" Then
                        Dim c As Integer = 10
                        ComboBox1.Items.Add("CSS fixes for Giga and Company V2")
                        If ReadFromFile(CurrentOffset + 59, globalname, 1) <> "10" Then c -= 1
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(c * 8))
                        Return (CurrentOffset + c * 8)
                    ElseIf bytes.Substring(0, 16) = "C268496400000013" Then
                        ComboBox1.Items.Add("Giga and Company Engine V2")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(160))
                        Return (CurrentOffset + 160)
                    ElseIf bytes.Substring(0, 8) = "C2029700" Then
                        Dim c As Integer = 80
                        If ReadFromFile(CurrentOffset + 104, globalname, 8) = "6000000000000000" Then
                            If ProjectM Then
                                ComboBox1.Items.Add(DecryptString("No Waiting Screen"))
                                ComboBox2.Items.Add(Hex(CurrentOffset))
                                c = 112
                                ComboBox3.Items.Add(Hex(c))
                                Return (CurrentOffset + c)
                            End If
                        Else
                            ComboBox1.Items.Add("GC Light Presses v1.0")
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(c))
                            Return (CurrentOffset + c)
                        End If
                    ElseIf bytes.Substring(0, 8) = "C285B784" Then
                        ' c is not set explicitly, so it starts at 0 and stays 0 unless one of the
                        ' names below is added.
                        Dim c As Integer
                        ' A second word of 00000004 selects the 5-line variant (40 bytes); any
                        ' other value selects the 7-line one (56 bytes).
                        If ReadFromFile(CurrentOffset + 4, globalname, 4) = "00000004" Then
                            If ProjectM Then
                                ComboBox1.Items.Add(DecryptString("Buffer scale = Taunt scale"))
                                c = 5
                            End If
                        Else
                            ComboBox1.Items.Add("Buffer scale = Handicap scale")
                            c = 7
                        End If
                        ' Without ProjectM the taunt variant is left to the unknown lines below.
                        If c > 0 Then
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(c * 8))
                            Return (CurrentOffset + c * 8)
                        End If
                    ElseIf bytes.Substring(0, 8) = "C28753FC" Then
                        ComboBox1.Items.Add("Shieldstun")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(48))
                        Return (CurrentOffset + 48)
                    ElseIf bytes.Substring(0, 16) = "C27812B000000006" Then
                        ComboBox1.Items.Add("No Autosweetspot Ledges")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(56))
                        Return (CurrentOffset + 56)
                    ElseIf bytes.Substring(0, 16) = "C285765C0000001B" Then
                        ComboBox1.Items.Add("Launch Power Modifier")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(224))
                        Return (CurrentOffset + 224)
                    ElseIf bytes.Substring(0, 16) = "C281CAD000000014" Then
                        ComboBox1.Items.Add("Grav Values Modifier")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(168))
                        Return (CurrentOffset + 168)
                    ElseIf bytes.Substring(0, 16) = "C28152E400000006" Then
                        ComboBox1.Items.Add("Char ID fix 2.1")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(56))
                        Return (CurrentOffset + 56)
                    ElseIf bytes.Substring(0, 16) = "C2766C2000000017" Then
                        ComboBox1.Items.Add("Animation Engine")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(224))
                        Return (CurrentOffset + 224)
                    ElseIf bytes.Substring(0, 16) = "C2766C2000000012" Then
                        ComboBox1.Items.Add("Frame Speed Mod Engine V3.1")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(184))
                        Return (CurrentOffset + 184)
                    ElseIf bytes.Substring(0, 16) = "C2816AF400000009" Then
                        ComboBox1.Items.Add("Z/Samus No Swap")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(80))
                        Return (CurrentOffset + 80)
                    ElseIf bytes.Substring(0, 16) = "C29131B000000005" Then
                        ComboBox1.Items.Add("Grab Jump Return")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(48))
                        Return (CurrentOffset + 48)
                    ElseIf bytes.Substring(0, 16) = "C202346C0000000E" Then
                        ' Fixed 536 bytes (67 lines, "218").
                        ComboBox1.Items.Add("File Replacement v1.3 (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(536))
                        Return (CurrentOffset + 536)
                    ElseIf bytes.Substring(0, 16) = "C278131000000006" Then
                        ComboBox1.Items.Add("No Air Dodge in Tumble")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(56))
                        Return (CurrentOffset + 56)
                    ElseIf bytes.Substring(0, 16) = "C277F19000000012" Then
                        ComboBox1.Items.Add("Tech Window v.05")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(200))
                        Return (CurrentOffset + 200)
                    ElseIf bytes.Substring(0, 16) = "C28669D800000013" Then
                        ComboBox1.Items.Add("Momentum Capture V4.3")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(184))
                        Return (CurrentOffset + 184)
                    ElseIf bytes.Substring(0, 16) = "C27357CC00000013" Then
                        ComboBox1.Items.Add("No Reverse Grabbing during certain actions")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(160))
                        Return (CurrentOffset + 160)
                    ElseIf bytes.Substring(0, 16) = "C271A3F400000004" Then
                        ComboBox1.Items.Add("Dash Dancing (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(40))
                        Return (CurrentOffset + 40)
                    ElseIf bytes.Substring(0, 16) = "C276CEAC00000004" Then
                        ComboBox1.Items.Add("Hitlag Modifier (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(80))
                        Return (CurrentOffset + 80)
                    ElseIf bytes.Substring(0, 16) = "C275FEBC00000007" Then
                        ComboBox1.Items.Add("Dash cancel V2.1 (PAL)")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(64))
                        Return (CurrentOffset + 64)
                    ElseIf bytes.Substring(0, 16) = "C298D52800000003" Then
                        If ReadFromFile(CurrentOffset + 47, globalname, 1) = "25" Then
                            ComboBox1.Items.Add("Hanenbow is Wifi Training Room")
                        Else
                            ComboBox1.Items.Add("Single Stage Replacement Code (generic)")
                        End If
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(64))
                        Return (CurrentOffset + 64)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4426239827486179322 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Bblfqb" & ChrW(31) & "Tofde" & ChrW(31) & "'" & ChrW(31) & "[npl!Lpcjejds" & ChrW(31) & "w1//"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(56))
                            Return (CurrentOffset + 56)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4432730863100231675 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Bblfqb" & ChrW(31) & "Ctcamd!Lpcjejds" & ChrW(31) & "w0/0"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(96))
                            Return (CurrentOffset + 96)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4428734842707902460 Then
                        If ProjectM Then
                            ' This gated branch adds a plain name rather than one passed through
                            ' DecryptString; its length is 40 bytes.
                            ComboBox1.Items.Add("Unknown Code")
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(40))
                            Return (CurrentOffset + 40)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4426702464183435159 Then
                        ' When named, this entry is 848 bytes (106 lines, "350").
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("FD" & ChrW(31) & "Bmbkpf!B.Ruhdj-" & ChrW(31) & "M" & ChrW(31) & "S+!`oc!Khs.Rihfke" & ChrW(31) & "Ctuspm!Osdtr!Runsde" & ChrW(31) & "br!Ubqt" & ChrW(31) & ")001*"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(848))
                            Return (CurrentOffset + 848)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429479435418206199 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Rihfkeruto" & ChrW(31) & "Nnehghfq!'2.3("))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(88))
                            Return (CurrentOffset + 88)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430004520939945962 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Bvrunn" & ChrW(31) & "Qgzrjbt" & ChrW(31) & "Fmhhod!'Bbuhpmt+!Rvabbuhpmt" & ChrW(31) & "G`tsG`mk*"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(184))
                            Return (CurrentOffset + 184)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433754370986737624 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(328))
                            Return (CurrentOffset + 328)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4466835635029671903 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(272))
                            Return (CurrentOffset + 272)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf bytes.Substring(0, 16) = "C2816AF40000000A" Then
                        ComboBox1.Items.Add("P.Trainer No Swap")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(88))
                        Return (CurrentOffset + 88)
                    ElseIf bytes.Substring(0, 16) = "C285892800000003" Then
                        Dim CharText As String = CharCode(CInt(HexStringToNumber(bytes.Substring(22, 2))))
                        Dim OtherCharText As String = CharCode(CInt(HexStringToNumber(ReadFromFile(CurrentOffset + 19, globalname, 1))))
                        ComboBox1.Items.Add(CharText & " has " & OtherCharText & "'s IC-Constant")
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(32))
                        Return (CurrentOffset + 32)
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4466833951402491897 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(128))
                            Return (CurrentOffset + 128)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4426702464183435165 Then
                        ' When named, this entry is 800 bytes (100 lines, "320").
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(800))
                            Return (CurrentOffset + 800)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433700718255275980 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(424))
                            Return (CurrentOffset + 424)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4466817063591084030 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(24))
                            Return (CurrentOffset + 24)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433809707345379311 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Sfbi" & ChrW(31) & "Xhocpv!u1-2/"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(144))
                            Return (CurrentOffset + 144)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435104674344861692 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Mp" & ChrW(31) & "Sdwdsrf" & ChrW(31) & "Hqbachof!ho" & ChrW(31) & "Dnnlpm!@dsjnor"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(40))
                            Return (CurrentOffset + 40)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435104811783815143 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Rmhed!Nge!Deffr!ho" & ChrW(31) & "Ddssbho" & ChrW(31) & "Bbuhpmt" & ChrW(31) & "w1/0"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(208))
                            Return (CurrentOffset + 208)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 3256535988 Then
                        If ProjectM Then
                            Dim c As Integer = Int32.Parse(bytes.Substring(14, 2), System.Globalization.NumberStyles.HexNumber)
                            If ReadFromFile(CurrentOffset + 42, globalname, 2) = "FBF4" Then
                                ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0//2" & ChrW(31) & "\RIC^"))
                            Else
                                ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0//2"))
                            End If
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex((c * 8) + 8))
                            Return (CurrentOffset + (c * 8) + 8)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 3261814892 Then
                        If ProjectM Then
                            ' The count byte sets both the base size and, for four particular
                            ' values, the name; other values get a general name.
                            Dim c As Integer = Int32.Parse(bytes.Substring(14, 2), System.Globalization.NumberStyles.HexNumber)
                            If c = 7 Then ComboBox1.Items.Add(DecryptString("RTR!Obff" & ChrW(31) & "Tvjsdg!vjsi" & ChrW(31) & "M.S.[" & ChrW(31) & "Ctuspmt"))
                            If c = 36 Then ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0/0!*!KSY!Obff" & ChrW(31) & "Tvjsdg"))
                            If c = 77 Then ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0/1!*!KS" & ChrW(31) & "Q`hd!Rxhubi"))
                            If c = 74 Then ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0/21" & ChrW(31) & "," & ChrW(31) & "MQ!Obff" & ChrW(31) & "Tvjsdg"))
                            If c = 69 Then ComboBox1.Items.Add(DecryptString(""))
                            If c <> 7 And c <> 77 And (c <> 36 And c <> 74 And c <> 69) Then ComboBox1.Items.Add(DecryptString("Ru`hd!Ruqjjf" & ChrW(31) & "w0/>"))
                            ' The line right after the counted block is compared. One value
                            ' extends the block by 41 lines, and a C26B4B7800000008 line after
                            ' that adds 9 more. A further value after the block adds 10. Example:
                            ' c = 36 reads offset 296; if all three match, c becomes 96 and the
                            ' length is 776.
                            If HexStringToNumber(ReadFromFile(CurrentOffset + ((c + 1) * 8), globalname, 8)) = -4437370802169446360 Then
                                c = c + 41
                                If ReadFromFile(CurrentOffset + ((c + 1) * 8), globalname, 8) = "C26B4B7800000008" Then c = c + 9
                            End If
                            ' This check uses the c left by the extension above, so it looks after
                            ' the enlarged block when that applied.
                            If HexStringToNumber(ReadFromFile(CurrentOffset + ((c + 1) * 8), globalname, 8)) = -4437318472287911927 Then c = c + 10
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex((c * 8) + 8))
                            Return (CurrentOffset + (c * 8) + 8)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 3254875672 Then
                        If ProjectM Then
                            Dim c As Integer = Int32.Parse(bytes.Substring(14, 2), System.Globalization.NumberStyles.HexNumber)
                            ComboBox1.Items.Add(DecryptString("@vcjn!Ebcf" & ChrW(31) & "w0/13"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex((c * 8) + 8))
                            Return (CurrentOffset + (c * 8) + 8)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 8)) = 3264506128 Then
                        If ProjectM Then
                            Dim c As Integer = Int32.Parse(bytes.Substring(14, 2), System.Globalization.NumberStyles.HexNumber)
                            ComboBox1.Items.Add(DecryptString("Gbmehd`q" & ChrW(31) & ">" & ChrW(31) & "Tspbl" & ChrW(31) & "Dnvmu" & ChrW(31) & "w0/41"))
                            ' Reads only the first word of the line after the block; a match
                            ' extends the entry by 6 lines. Example: c = 10 reads offset 88,
                            ' becomes 16, and gives 136 bytes.
                            If HexStringToNumber(ReadFromFile(CurrentOffset + ((c + 1) * 8), globalname, 4)) = 3261673784 Then c = c + 6
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex((c * 8) + 8))
                            Return (CurrentOffset + (c * 8) + 8)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4431043714047016955 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("@vsp" & ChrW(31) & "I`ocjbbo!<!Bsdx" & ChrW(31) & "Nned!u2-10"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(64))
                            Return (CurrentOffset + 64)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429436399845900278 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(88))
                            Return (CurrentOffset + 88)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4436664331588861945 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(64))
                            Return (CurrentOffset + 64)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4466833951402491900 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(80))
                            Return (CurrentOffset + 80)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430467587133931517 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434109461702901757 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4462735470270349310 Then
                        ' When named, this entry is 600 bytes (75 lines, "258").
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(600))
                            Return (CurrentOffset + 600)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434181084577529849 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(64))
                            Return (CurrentOffset + 64)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434182682305363944 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(200))
                            Return (CurrentOffset + 200)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434181565613866990 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Ru`md!Lpufr!Ru`md!Cblbff" & ChrW(31) & "Ptuovs!avs!mps!JCF!u4-1"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(152))
                            Return (CurrentOffset + 152)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430418366808719335 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Runsd!Gjscny" & ChrW(31) & "E`n`hd!hosp" & ChrW(31) & "W`shbamdt" & ChrW(31) & "Pm!Gjs!u2-2"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(208))
                            Return (CurrentOffset + 208)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434583643272249341 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Runsd!Cblbff" & ChrW(31) & "Batnsafc!hosp" & ChrW(31) & "W`shbamd"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4426978579040960499 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Hdd!Bmhnafq!vjsiho" & ChrW(31) & "S`off" & ChrW(31) & "Tspqfr!Ubqj`ckf"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(112))
                            Return (CurrentOffset + 112)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4428734842707902447 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Vfhhgu" & ChrW(31) & "Jmedqdocfmu" & ChrW(31) & "Lmpblabbl" & ChrW(31) & "pm!Siqpvt" & ChrW(31) & ")Abrf" & ChrW(31) & "Xdjfis!01/*" & ChrW(31) & "w1//"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(144))
                            Return (CurrentOffset + 144)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4426702326744481772 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Fs`c" & ChrW(31) & "bme" & ChrW(31) & "Tofbj`m" & ChrW(31) & "Hqba!Rjmhkf" & ChrW(31) & "Ktno!Qfsvqo"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(168))
                            Return (CurrentOffset + 168)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434303748843503579 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Vfhhgu" & ChrW(31) & "Edqdocfmu" & ChrW(31) & "Hqba!Gpke" & ChrW(31) & "Uhnd"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(304))
                            Return (CurrentOffset + 304)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429469179036303357 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Rihfke" & ChrW(31) & "Cqf`l" & ChrW(31) & "Nhohntn" & ChrW(31) & "Eht`ckfc!Sjlf" & ChrW(31) & "Ghy"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4423633984928350205 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433427438076166128 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(136))
                            Return (CurrentOffset + 136)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430135053586006003 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Cbri" & ChrW(31) & "Fwjs!hosp" & ChrW(31) & "X`js-" & ChrW(31) & "E`tg-" & ChrW(31) & "bme" & ChrW(31) & "U`vmu" & ChrW(31) & "Ldfo!Evkm" & ChrW(31) & "Wdmndhux"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(112))
                            Return (CurrentOffset + 112)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429625292507578365 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434618449687216100 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Qfemdds!Bpkmhthpm!Lpcjejds" & ChrW(31) & "w0/0"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(232))
                            Return (CurrentOffset + 232)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430407199893749747 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(112))
                            Return (CurrentOffset + 112)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429646784523927544 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(80))
                            Return (CurrentOffset + 80)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435030886806716368 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("RDC!Apsunn" & ChrW(31) & "Qnjmu" & ChrW(31) & "Jmjsj`mh{`uhpm!Ejw!u2-3"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(392))
                            Return (CurrentOffset + 392)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435030182432079855 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Runsd!RDC!Apsunn" & ChrW(31) & "jmun!Om`zds" & ChrW(31) & "E`u`"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(144))
                            Return (CurrentOffset + 144)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435022382771470307 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("SpoO" & ChrW(31) & "Z" & ChrW(31) & "Vrfc!`t" & ChrW(31) & "TBE" & ChrW(31) & "Cnuspl!ho" & ChrW(31) & "Bhs" & ChrW(31) & "gns" & ChrW(31) & "2/!Es`ndt"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(240))
                            Return (CurrentOffset + 240)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435226926293975014 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Sfqs`jm!@eivrulfmur!no" & ChrW(31) & "TBE" & ChrW(31) & "Cnuspl!Ss`orgds" & ChrW(31) & "jmun!SpoO" & ChrW(31) & "Z" & ChrW(31) & "Dnsqfbukz"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(216))
                            Return (CurrentOffset + 216)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430483066196066298 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("JP" & ChrW(31) & "Pvodsrihq" & ChrW(31) & "Uhnds" & ChrW(31) & "enfro&u" & ChrW(31) & "Uqjfhds" & ChrW(31) & "pm!Bfqu`jm!@dsjnor"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(56))
                            Return (CurrentOffset + 56)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4464482456807931901 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("BTR!Am`oj!Rq`dd!Ss`jmjmh" & ChrW(31) & "Nned!Ejw!u2-2"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4438064198869581817 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("0!Om`zds" & ChrW(31) & "N`ubidt" & ChrW(31) & "jm!Sjlf" & ChrW(31) & "Nned!nokz"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(72))
                            Return (CurrentOffset + 72)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4419608432340893688 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(80))
                            Return (CurrentOffset + 80)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4459560389926977533 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("RGW!Ebcf" & ChrW(31) & "Ghy"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4438216464050159612 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("@ms!Bpkpq!Dofjmf" & ChrW(31) & "2-2"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(128))
                            Return (CurrentOffset + 128)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4464483332981260285 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("BTR!@TL"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430467587133931513 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Epnurunpk!Ofnqkf" & ChrW(31) & "jm!Rihfke" & ChrW(31) & "Bbuhpmt+!Cjrbamd!Epnurunpk!Cvqjmh" & ChrW(31) & "Q`s`mx{d"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(64))
                            Return (CurrentOffset + 64)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4427478650673168380 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(40))
                            Return (CurrentOffset + 40)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429905839771353083 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(64))
                            Return (CurrentOffset + 64)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433789847416602590 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(280))
                            Return (CurrentOffset + 280)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430215008697188346 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(56))
                            Return (CurrentOffset + 56)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4433809758884986834 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(376))
                            Return (CurrentOffset + 376)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4437925368346705918 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(24))
                            Return (CurrentOffset + 24)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430004520939945961 Then

                        ' The same name as the branch whose constant ends one lower, but 192 bytes
                        ' (24 lines) instead of 184.
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Bvrunn" & ChrW(31) & "Qgzrjbt" & ChrW(31) & "Fmhhod!'Bbuhpmt+!Rvabbuhpmt" & ChrW(31) & "G`tsG`mk*"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(192))
                            Return (CurrentOffset + 192)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434175775997951998 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Rvauqbbuhwd!Jondjc`dj!@slpq"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(160))
                            Return (CurrentOffset + 160)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4434618449687216087 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Qfemdds!Bpkmhthpm!Lpcjejds" & ChrW(31) & "w0/1/4"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(336))
                            Return (CurrentOffset + 336)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4430407182713880572 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("Es`ojmho" & ChrW(31) & "C`eff" & ChrW(31) & "TEY" & ChrW(31) & "Nnehghfq!U3"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(40))
                            Return (CurrentOffset + 40)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4429489021785210874 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(56))
                            Return (CurrentOffset + 56)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4435030886806716389 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString("RDC!Apsunn" & ChrW(31) & "Qnjmu" & ChrW(31) & "Jmjsj`mh{`uhpm!Ejw!u2-3d"))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(224))
                            Return (CurrentOffset + 224)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4431166945248673789 Then
                        If ProjectM Then
                            ComboBox1.Items.Add(DecryptString(""))
                            ComboBox2.Items.Add(Hex(CurrentOffset))
                            ComboBox3.Items.Add(Hex(32))
                            Return (CurrentOffset + 32)
                        Else
                            ForbiddenDetect()
                        End If
                    ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -4450484591454584828 Then
                        Dim c As Integer = 58
                        If HexStringToNumber(ReadFromFile(CurrentOffset + (56 * 8), globalname, 8)) = 4720335395886211960 Then
                            c = 63
                            ComboBox1.Items.Add(DecryptString("REGD" & ChrW(31) & "Fwudorjno" & ChrW(31) & "2-2"))
                        Else : ComboBox1.Items.Add(DecryptString("REGD" & ChrW(31) & "Fwudorjno")) : End If
                        ComboBox2.Items.Add(Hex(CurrentOffset))
                        ComboBox3.Items.Add(Hex(c * 8))
                        Return (CurrentOffset + (c * 8))
                    End If
                End If
            End If
        End If
        ' Second chain, reached only when the first one did not return. The PAL patch may begin
        ' with the terminator line or directly with 225683EC; starting the scan at c = 8 skips
        ' that first line either way.
        If bytes.Substring(0, 24) = "E000000080008000225683EC" Or bytes.Substring(0, 8) = "225683EC" Then
            Dim c As Integer = 8
            While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
            ' 112 lines before the terminator (c = 896) selects the 3.5.1 name. The length c + 8
            ' includes the terminator, for example 904 ("388").
            If c / 8 = 112 Then ComboBox1.Items.Add("File Patch Code 3.5.1 (PAL)") Else ComboBox1.Items.Add("File Patch Code (PAL)")
            ComboBox2.Items.Add(Hex(CurrentOffset))
            ComboBox3.Items.Add(Hex(c + 8))
            Return (CurrentOffset + c + 8)
        ElseIf bytes.Substring(0, 2) = "80" Then
            ' 80 group; the numeric constant below is negative for the same reason as the C2 ones.
            If bytes.Substring(0, 16) = "8000000080623320" Then
                Dim c As Integer = 8

                While Not ReadFromFile(CurrentOffset + c, globalname, 8) = "E000000080008000" : c += 8 : End While
                ' c = 272 means 34 lines from the first line to the terminator; the entry then
                ' spans 280 bytes and gets the first name, and any other count gets the second.
                If c = 272 Then
                    ComboBox1.Items.Add("Ganon Down+B Recovery Fix")
                Else : ComboBox1.Items.Add("Ganon, Falcon, Toon Link, and Bowser UpB Momentum") : End If
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c + 8))
                Return (CurrentOffset + c + 8)
            ElseIf bytes.Substring(0, 32) = "8000000090180B488000000190180BF8" Then
                ' c starts as 80 zero characters so the loop condition holds on the first test and
                ' reading begins.
                Dim cc As Integer = 0
                Dim c As String = "00000000000000000000000000000000000000000000000000000000000000000000000000000000"
                Dim c2 As Integer = 0
                ' With 32 bytes or fewer left after CurrentOffset, the window scan is skipped and
                ' the line is handled exactly like the unknown tail at the end.
                If FileSize > CurrentOffset + 32 Then
                    While Not (c.Substring(0, 16) = "E000000080008000" And c.Substring(48, 16) = "6200000000000000" And Not c.Substring(64, 16) = "8000000090180B48")
                        c = ReadFromFile(CurrentOffset + cc, globalname, 40)
                        cc += 8
                        If c.Substring(0, 16) = "E000000080008000" And c.Substring(48, 16) = "6200000000000000" Then c2 += 1
                    End While
                Else
                    ' Same numbering and run-merging as the tail at the end of the function,
                    ' including the single-item case.
                    If CurrentSize = 0 Then
                        Unknowns += 1
                        ComboBox1.Items.Add("Unknown Code " & Unknowns)
                        ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))
                        ComboBox3.Items.Add(Hex(CurrentSize + 8))
                    End If
                    If CurrentSize > 0 Then
                        If ComboBox2.Items.Count > 1 Then
                            ComboBox2.Items.RemoveAt(ComboBox2.Items.Count - 1)
                            ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))

                            ComboBox3.Items.RemoveAt(ComboBox3.Items.Count - 1)
                            ComboBox3.Items.Add(Hex(CurrentSize + 8))
                        Else
                            ComboBox2.Items.Clear()
                            ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))
                            ComboBox3.Items.Clear()
                            ComboBox3.Items.Add(Hex(CurrentSize + 8))
                        End If
                    End If
                    CurrentSize += 8
                    NotFound = True
                    Return (CurrentOffset + 8)
                End If
                ' c is reused for the name suffix: a count above one is shown as " (n)".
                If c2 > 1 Then c = " (" & c2 & ")" Else c = ""
                ComboBox1.Items.Add("Character/Costume Replacement" & c)
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(cc + 24))
                Return (CurrentOffset + cc + 24)
            ElseIf bytes.Substring(0, 16) = "80693D5038800004" Then
                ' Up to three follow-on lines are absorbed. Each is checked at the position after
                ' the lines already taken, so they are only recognised in this order. The length
                ' is between 24 and 48 bytes.
                Dim cc = 0
                ComboBox1.Items.Add("CSS fixes for Samus/ZSS and Zelda/Sheik")
                If ReadFromFile(CurrentOffset + cc + 24, globalname, 8) = "046900E860000000" Then cc = cc + 8
                If ReadFromFile(CurrentOffset + cc + 24, globalname, 8) = "04697F5860000000" Then cc = cc + 8
                If ReadFromFile(CurrentOffset + cc + 24, globalname, 8) = "04697EEC60000000" Then cc = cc + 8
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(cc + 24))
                Return (CurrentOffset + cc + 24)
            ElseIf HexStringToNumber(bytes.Substring(0, 16)) = -9223372034703070944 Then
                Dim c As Integer = 65
                'Replacement SoundBank version 1.11
                If ReadFromFile(CurrentOffset + 520 - 8, globalname, 8) = "6000000000000000" Then
                    ComboBox1.Items.Add("Replacement SoundBank Engine v1.11")
                ElseIf ReadFromFile(CurrentOffset + 624 - 8, globalname, 8) = "6000000000000000" Then
                    ComboBox1.Items.Add("Replacement SoundBank Engine v1.20")
                    c += 13
                Else
                    ' Otherwise c grows until line c - 1 holds that value, and the entry ends just
                    ' after it. Example: the value at offset 560 stops the search at c = 71,
                    ' giving a length of 568.
                    While ReadFromFile(CurrentOffset + c * 8 - 8, globalname, 8) <> "6000000000000000" : c += 1 : End While
                    ComboBox1.Items.Add("Replacement SoundBank Engine v?.??")
                End If
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(c * 8))
                Return (CurrentOffset + c * 8)
            End If
        Else
            ' Neither the PAL patch nor an 80 line.
            If bytes.Substring(0, 32) = "F31A128802D398013800000060000000" Then
                ComboBox1.Items.Add("Stage Builder: Unlimited Parts")
                ComboBox2.Items.Add(Hex(CurrentOffset))
                ComboBox3.Items.Add(Hex(16))
                Return (CurrentOffset + 16)
            ElseIf bytes.Substring(0, 6) = "00AD80" Then
                Dim Text As String
                If bytes.Substring(6, 2) = "31" Then
                    Text = "DK has no entry data"
                ElseIf bytes.Substring(6, 2) = "3C" Then
                    Text = "Peach has no entry data"
                ElseIf bytes.Substring(6, 2) = "3F" Then
                    Text = "Ice Climbers have no entry data"
                ElseIf bytes.Substring(6, 2) = "45" Then
                    Text = "Wario has no entry data"
                ElseIf bytes.Substring(6, 2) = "7D" Then
                    Text = "Wario has no result data"
                Else
                    Text = "Unknown"
                End If
                ' Each of these variants is the single 8-byte line.
                If Text <> "Unknown" Then
                    ComboBox1.Items.Add(Text)
                    ComboBox2.Items.Add(Hex(CurrentOffset))
                    ComboBox3.Items.Add(Hex(8))
                    Return (CurrentOffset + 8)
                End If
            End If
        End If

        ' Unknown tail. CurrentSize counts the unrecognised bytes seen in a row, and FindCodes
        ' leaves it set while NotFound stays True. A fresh run (CurrentSize = 0) adds a new
        ' numbered entry of 8 bytes; a continuing run replaces the last offset and length so one
        ' entry spans the whole run. Example: unknown lines at 0x100, 0x108 and 0x110 give one
        ' entry at 0x100 whose length goes 8, 0x10, 0x18.
        If CurrentSize = 0 Then
            Unknowns += 1
            ComboBox1.Items.Add("Unknown Code " & Unknowns)
            ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))
            ComboBox3.Items.Add(Hex(CurrentSize + 8))
        End If
        If CurrentSize > 0 Then
            ' With only one item in the lists, Clear followed by Add has the same effect as
            ' RemoveAt followed by Add.
            If ComboBox2.Items.Count > 1 Then
                ComboBox2.Items.RemoveAt(ComboBox2.Items.Count - 1)
                ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))

                ComboBox3.Items.RemoveAt(ComboBox3.Items.Count - 1)
                ComboBox3.Items.Add(Hex(CurrentSize + 8))
            Else
                ComboBox2.Items.Clear()
                ComboBox2.Items.Add(Hex(CurrentOffset - CurrentSize))
                ComboBox3.Items.Clear()
                ComboBox3.Items.Add(Hex(CurrentSize + 8))
            End If
        End If

        ' The run grows by this line before the return.
        CurrentSize += 8
        NotFound = True
        ' If the name list no longer has as many items as the offset list, the run counter is
        ' reset and StartUp(0) takes over.
        If ComboBox1.Items.Count <> ComboBox2.Items.Count Then
            CurrentSize = 0
            StartUp(0)
        End If
        ' An unrecognised line always moves the scan on by exactly one 8-byte line.
        Return (CurrentOffset + 8)
    End Function
End Class
