Imports System.IO
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the selected entry in TextBox1: its name on one line, then one text line per 8 bytes,
    ''' each written as two 4-byte words with a space between. Offset and length are the hex strings
    ''' FindCode stored in ComboBox2 and ComboBox3 at the same index as the name, so the three lists
    ''' must stay aligned. ConvertTextCodeToGCTData reads this same layout back, skipping the name
    ''' line.
    ''' </summary>
    Public Sub ShowCode()
        Dim offset As Integer
        ' Length in bytes, parsed from hex. One text line covers 8 bytes, so "18" (24 bytes) shows
        ' "3 lines" and exactly 8 shows "1 line". Anything under 8 leaves the label as it was.
        Dim len As Integer = Int32.Parse(ComboBox3.SelectedItem, System.Globalization.NumberStyles.HexNumber)

        If len > 8 Then Label2.Text = len / 8 & " lines"
        If len = 8 Then Label2.Text = "1 line"

        Dim lenstart As Integer = len

        offset = Int32.Parse(ComboBox2.SelectedItem, System.Globalization.NumberStyles.HexNumber)
        Dim text As String
        text = ComboBox1.Text & vbNewLine
        ' Each pass reads two 4-byte words. Offset + lenstart - len is the distance already shown,
        ' so the reads walk forward from the start. Example: offset 0x100 and length 0x10 read
        ' 0x100 and 0x104 for the first line, then 0x108 and 0x10C for the second, after which len
        ' is 0.
        Do Until len <= 0
            text = text & ReadFromFile(offset + lenstart - len, globalname, 4)
            len = len - 4
            text = text & " " & ReadFromFile(offset + lenstart - len, globalname, 4)
            len = len - 4
            text = text & vbNewLine

        Loop
        Me.TextBox1.Text = text

    End Sub
    ''' <summary>
    ''' Turns a numeric id into a display name through a chain of comparisons. Ids above 54 become
    ''' "ID " followed by the decimal value, so 58 gives "ID 58". FindCode passes it one byte parsed
    ''' from hex, so ids lie between 0 and 255.
    ''' </summary>
    Public Function CharCode(ByVal id As Integer) As String
        Dim text As String
        If id = 0 Then text = "Mario"
        If id = 1 Then text = "Donkey Kong"
        If id = 2 Then text = "Link"
        If id = 3 Then text = "Samus"
        If id = 4 Then text = "Yoshi"
        If id = 5 Then text = "Kirby"
        If id = 6 Then text = "Fox"
        If id = 7 Then text = "Pikachu"
        If id = 8 Then text = "Luigi"
        If id = 9 Then text = "Falcon"
        If id = 10 Then text = "Ness"
        If id = 11 Then text = "Bowser"
        If id = 12 Then text = "Peach"
        If id = 13 Then text = "Zelda"
        If id = 14 Then text = "Sheik"
        If id = 15 Then text = "Popo"
        If id = 16 Then text = "Nana"
        If id = 17 Then text = "Marth"
        If id = 18 Then text = "G&W"
        If id = 19 Then text = "Falco"
        If id = 20 Then text = "Ganondorf"
        If id = 21 Then text = "Wario"
        If id = 22 Then text = "Metaknight"
        If id = 23 Then text = "Pit"
        If id = 24 Then text = "Zero Suit Samus"
        If id = 25 Then text = "Olimar"
        If id = 26 Then text = "Lucas"
        If id = 27 Then text = "Diddy Kong"
        If id = 28 Then text = "Pokemon Trainer"
        If id = 29 Then text = "Charizard"
        If id = 30 Then text = "Squirtle"
        If id = 31 Then text = "Ivysaur"
        If id = 32 Then text = "Dedede"
        If id = 33 Then text = "Lucario"
        If id = 34 Then text = "Ike"
        If id = 35 Then text = "ROB"
        If id = 36 Then text = "Pra-Mai"
        If id = 37 Then text = "Jigglypuff"
        If id = 38 Then text = "Mewtwo"
        If id = 39 Then text = "Roy"
        If id = 40 Then text = "Dr Mario"
        If id = 41 Then text = "Toon Link"
        If id = 42 Then text = "Toon Zelda"
        If id = 43 Then text = "Toon Sheik"
        If id = 44 Then text = "Wolf"
        If id = 45 Then text = "Dixie"
        If id = 46 Then text = "Snake"
        If id = 47 Then text = "Sonic"
        If id = 48 Then text = "Giga Bowser"
        If id = 49 Then text = "Warioman"
        If id = 50 Then text = "Red Alloy"
        If id = 51 Then text = "Blue Alloy"
        If id = 52 Then text = "Yellow Alloy"
        If id = 53 Then text = "Green Alloy"
        If id = 54 Then text = "Mario D"
        If id > 54 Then text = "ID " & id

        Return text
    End Function
    ''' <summary>
    ''' Collapses the scan into a single entry covering the file between its first 8 and last 8
    ''' bytes. It moves CurrentOffset to FileSize - 16 and sets CurrentSize to FileSize - 24. When
    ''' FindCode then falls through to its unknown tail, the only entry is rewritten to offset 8
    ''' with length FileSize - 16, and the returned FileSize - 8 ends the FindCodes loop. Example: a
    ''' 1024-byte file ends as one entry at 8 with length 0x3F0.
    ''' </summary>
    Public Sub ForbiddenDetect()
        Try
            CurrentOffset = FileSize - 16
            CurrentSize = FileSize - 24
            Me.ComboBox1.Items.Clear()
            Me.ComboBox2.Items.Clear()
            Me.ComboBox3.Items.Clear()
            Me.ComboBox1.Items.Add("Unknown Code")
            Me.ComboBox2.Items.Add("8")
            ' Only a placeholder, added as a plain number rather than hex text. With one item in
            ' the lists, FindCode's unknown tail clears this list and the offset list and adds hex
            ' values in their place.
            Me.ComboBox3.Items.Add(CurrentOffset)
            Unknowns = 0

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selecting a name moves the offset and length lists to the same index before ShowCode runs.
    ''' ShowCode reads their selected items, so they must describe the same entry.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Me.ComboBox2.SelectedIndex = Me.ComboBox1.SelectedIndex


        Me.ComboBox3.SelectedIndex = Me.ComboBox1.SelectedIndex

        ShowCode()
    End Sub

    ''' <summary>
    ''' Clears text beginning with "-" when the box is clicked. On empty text, Substring(0, 1)
    ''' throws and the Catch leaves the box unchanged.
    ''' </summary>
    Private Sub ComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        Try
            If ComboBox1.Text.Substring(0, 1) = "-" Then ComboBox1.Text = ""
        Catch ex As Exception
            ' Do Nothing 
        End Try
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        StartUp(-2)
    End Sub

    ''' <summary>
    ''' Inserts len bytes from byteofdata at offset, moving everything after it up by len. The tail
    ''' is read into memory first, then the file is lengthened, the new bytes are written, and the
    ''' tail is rewritten after them. Example: in a 32-byte file, offset 16 and len 8 save bytes
    ''' 16-31, grow the file to 40, write the new 8 bytes at 16 and the saved 16 at 24-39. With
    ''' offset equal to the file length, the saved array is empty and the bytes are simply appended.
    ''' </summary>
    Public Sub AddLine(ByVal offset As Integer, _
    ByVal byteofdata() As Byte, Optional ByVal len As Integer = 8, _
    Optional ByVal filename As String = "")
        If filename = "" Then filename = globalname
        Using stream As FileStream = File.Open(filename, FileMode.Open)
            Dim difference(stream.Length - offset - 1) As Byte
            stream.Seek(offset, SeekOrigin.Begin)
            stream.Read(difference, 0, stream.Length - offset)
            stream.SetLength(stream.Length + len)
            stream.Seek(offset, SeekOrigin.Begin)
            stream.Write(byteofdata, 0, len)
            stream.Seek(offset + len, SeekOrigin.Begin)
            ' stream.Length is already the enlarged size here, so Length - offset - len equals the
            ' length of the saved tail.
            stream.Write(difference, 0, stream.Length - offset - len)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes len bytes at offset + len * pos. It reads everything after that span, shrinks the
    ''' file by len, and writes the saved tail back len bytes earlier. Example: a 40-byte file with
    ''' offset 16, pos 0 and len 8 saves bytes 24-39, is cut to 32 bytes, and gets them back at
    ''' 16-31. The file used is always globalname.
    ''' </summary>
    Public Sub RemoveLine(ByVal offset As Integer, _
    Optional ByVal pos As Integer = 0, _
    Optional ByVal len As Integer = 8)
        Using stream As FileStream = File.Open(globalname, FileMode.Open)
            Dim difference(stream.Length - offset - 1 - len * (pos + 1)) As Byte
            stream.Seek(offset + len * (pos + 1), SeekOrigin.Begin)
            stream.Read(difference, 0, stream.Length - offset - len * (pos + 1))
            stream.SetLength(stream.Length - len)
            stream.Seek(offset + len * pos, SeekOrigin.Begin)
            stream.Write(difference, 0, stream.Length - offset - len * pos)
        End Using

    End Sub
    ' Remove
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Deletes the whole selected entry. ComboBox2 gives its start and ComboBox3 its length as
        ' hex, so pos 0 removes exactly that span.
        RemoveLine(Int32.Parse(ComboBox2.SelectedItem, Globalization.NumberStyles.HexNumber), 0, Int32.Parse(ComboBox3.SelectedItem, Globalization.NumberStyles.HexNumber))

        Dim pos As Integer = Me.ComboBox1.SelectedIndex

        ' After StartUp(0) the same index is selected again. If the list is now shorter, the
        ' assignment throws and the previous index is used instead; either assignment redraws
        ' through SelectedIndexChanged.
        StartUp(0)
        Try
            Me.ComboBox1.SelectedIndex = pos
        Catch ex As Exception
            Me.ComboBox1.SelectedIndex = pos - 1
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reuses the export window where possible. If ExportWindow is Nothing, or was disposed
        ' when an earlier Close shut it, one of these calls throws and the Catch builds a fresh
        ' Form2. F1 gives the window a reference to this form.
        Try
            ExportWindow.Close()
            ExportWindow.F1 = Me
            ExportWindow.Show()
        Catch ex As Exception
            ExportWindow = New Form2
            ExportWindow.F1 = Me
            ExportWindow.Show()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Same pattern as the export button, with a Form3 held in ImportWindow.
        Try
            ImportWindow.Close()
            ImportWindow.F1 = Me
            ImportWindow.Show()

        Catch ex As Exception
            ImportWindow = New Form3
            ImportWindow.F1 = Me
            ImportWindow.Show()

        End Try

    End Sub

    ''' <summary>
    ''' Sets the ProjectM flag from a number typed into an input box. A match with the fixed value
    ''' turns the flag on and marks the label. Any other number, empty input, or non-numeric text
    ''' (which makes Int32.Parse throw) turns it off and sets WrongPass. FindCode reads ProjectM to
    ''' decide whether certain recognised lines get a name or trigger ForbiddenDetect. StartUp(0)
    ''' runs in every case.
    ''' </summary>
    Private Sub SecretLabel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecretLabel.DoubleClick
        Dim pass As String
        pass = InputBox(DecryptString("Obrt9!"), DecryptString(""))

        Try
            If Int32.Parse(pass) = 192837465 Then
                ProjectM = True
                WrongPass = False
                SecretLabel.Text = "x"
            Else
                ProjectM = False
                WrongPass = True
                SecretLabel.Text = ""
            End If
        Catch ex As Exception
            ProjectM = False
            WrongPass = True
            SecretLabel.Text = ""
        End Try
        StartUp(0)
    End Sub

    ''' <summary>
    ''' Parses up to 16 hex digits as a signed 64-bit value. With 16 digits and a first digit of 8
    ''' or higher, the result is negative in two's complement. That is why FindCode compares lines
    ''' beginning C2 or 80 against negative constants.
    ''' </summary>
    Public Function HexStringToNumber(ByVal inputString As String) As Long

        HexStringToNumber = Int64.Parse(inputString, System.Globalization.NumberStyles.HexNumber)
    End Function
    ''' <summary>
    ''' Shifts characters alternately: even positions go up one code and odd positions go down one.
    ''' The loop body advances co1 itself, so together with the For step each pass handles a pair.
    ''' Example: "ABC" gives "BAD"; a trailing unpaired character is shifted up.
    ''' </summary>
    Public Function DecryptString(ByVal inputString As String) As String

        Dim co1 As Integer
        Dim outputstring As String = ""
        For co1 = 0 To inputString.Length - 1
            outputstring = outputstring & Chr(Asc(inputString.Substring(co1, 1)) + 1)
            co1 = co1 + 1
            If co1 < inputString.Length Then
                outputstring = outputstring & Chr(Asc(inputString.Substring(co1, 1)) - 1)
            End If
        Next
        Return outputstring
    End Function
    ''' <summary>
    ''' Applies the opposite shifts (even positions down, odd up), so DecryptString turns the
    ''' shifted part back into the input. The input is also appended in parentheses. Example: "BAD"
    ''' becomes "ABC(BAD)".
    ''' </summary>
    Public Function EncryptString(ByVal inputString As String) As String

        Dim co1 As Integer
        Dim outputstring As String = ""
        For co1 = 0 To inputString.Length - 1
            outputstring = outputstring & Chr(Asc(inputString.Substring(co1, 1)) - 1)
            co1 = co1 + 1
            If co1 < inputString.Length Then
                outputstring = outputstring & Chr(Asc(inputString.Substring(co1, 1)) + 1)
            End If
        Next
        Return outputstring & "(" & inputString & ")"
    End Function

    ' Grab text from the text box and add to file here
    Public Sub ConvertTextCodeToGCTData()
        ' Parses the text box in the layout ShowCode writes and puts each 8-byte line into the
        ' file with AddLine. Unless CheckBox2 is checked, the selected entry is removed first and
        ' the new lines take its place; otherwise they go in at whatever CurrentOffset holds.
        ' currentpos marks where the next line is searched for, and currentoff marks where its 8
        ' bytes go.
        Dim linetwo As Boolean

        Dim currenttext As String
        Dim currentoff As Integer

        Dim holdstring As String
        Dim currentpos As Integer

        Dim simpleoff As Integer
        Try
            ' Typed line breaks can be LF alone (as under Mono); the parser reads CR LF.
            currenttext = TextBox1.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            currentoff = CurrentOffset
            holdstring = ""
            ' setup the pointers and flags
            currentpos = 0

            ' seek to the code

            Do Until currentpos >= currenttext.Length - 1 Or Asc(currenttext.Substring(currentpos, 1)) = 13
                currentpos = currentpos + 1

            Loop

            ' currentpos now sits on the first CR, or on the last character if there is none. A
            ' first line shorter than 16 characters with more text after it is treated as the name
            ' line and skipped.
            If currentpos < 16 And currenttext.Length > (currentpos + 8) Then
                ' Nothing To Do
            Else
                simpleoff = currentpos
                Try
                    ' A value of -2 makes the currentpos + 2 positions used below start at index
                    ' 0, so the first line counts as code. If its first 8 characters are not
                    ' accepted as hex, the Catch restores the CR position and the line is skipped
                    ' after all.
                    currentpos = -2
                    HexStringToByteArray(currenttext.Substring(currentpos + 2, 8))

                Catch
                    currentpos = simpleoff
                End Try

            End If

            ' At least one 8-character word must follow the start point, or nothing is written.
            If currenttext.Length > currentpos + 8 Then
                ' Nothing To Do
            Else
                MsgBox("No valid code in the box")
                Exit Sub
            End If

            ' its good so now remove it
            If CheckBox2.Checked = False Then
                ' Removal happens before any insert, and currentoff moves to the removed entry's
                ' start, so the new lines fill the same place.
                RemoveLine(Int32.Parse(ComboBox2.SelectedItem, Globalization.NumberStyles.HexNumber), 0, Int32.Parse(ComboBox3.SelectedItem, Globalization.NumberStyles.HexNumber))
                currentoff = Int32.Parse(ComboBox2.SelectedItem, Globalization.NumberStyles.HexNumber)
            End If
            ' create new line...


            linetwo = True
            ' Finds the first code line. Each CR skips the CR LF pair, and each position that does
            ' not begin 8 accepted hex characters skips one character. The positions are
            ' currentpos + 2 because currentpos still points at the CR, or is -2.
            Do Until Asc(currenttext.Substring(currentpos + 2, 1)) <> 13 And linetwo = False

                If Asc(currenttext.Substring(currentpos + 2, 1)) = 13 Then
                    currentpos = currentpos + 2
                End If

                Try
                    HexStringToByteArray(currenttext.Substring(currentpos + 2, 8))
                    linetwo = False
                Catch
                    linetwo = True
                    currentpos = currentpos + 1
                End Try

            Loop


            ' A space after the first word means the two-word form, and the words are joined into
            ' 16 hex digits. The jumps of 21 and 20 are the line length (17 or 16) plus CR LF plus
            ' the offset of 2, landing on the next line's first character.
            If currenttext.Substring(currentpos + 2 + 8, 1) = " " Then
                holdstring = currenttext.Substring(currentpos + 2, 8) & currenttext.Substring(currentpos + 2 + 9, 8)
                AddLine(currentoff, HexStringToByteArray(holdstring), 8, globalname)
                currentoff = currentoff + 8
                currentpos = currentpos + 21
            Else
                holdstring = currenttext.Substring(currentpos + 2, 16)
                AddLine(currentoff, HexStringToByteArray(holdstring), 8, globalname)
                currentoff = currentoff + 8
                currentpos = currentpos + 20
            End If

            ' Later lines are read the same way but without the offset of 2, so the jumps are 19
            ' and 18. Each line moves currentoff on by 8, which keeps the inserted lines in the
            ' order typed.
            Do Until currentpos >= currenttext.Length


                ' seek to next line break 
                linetwo = True
                Do Until Asc(currenttext.Substring(currentpos, 1)) <> 13 And linetwo = False

                    If Asc(currenttext.Substring(currentpos, 1)) = 13 Then
                        currentpos = currentpos + 2
                    End If
                    Try
                        HexStringToByteArray(currenttext.Substring(currentpos, 8))
                        linetwo = False
                    Catch
                        linetwo = True
                        currentpos = currentpos + 1
                    End Try
                Loop

                ' create new line...
                If currenttext.Substring(currentpos + 8, 1) = " " Then
                    holdstring = currenttext.Substring(currentpos, 8) & currenttext.Substring(currentpos + 9, 8)
                    AddLine(currentoff, HexStringToByteArray(holdstring), 8, globalname)
                    currentoff = currentoff + 8
                    currentpos = currentpos + 19
                Else
                    holdstring = currenttext.Substring(currentpos, 16)
                    AddLine(currentoff, HexStringToByteArray(holdstring), 8, globalname)
                    currentoff = currentoff + 8
                    currentpos = currentpos + 18
                End If
            Loop
            ' Same reselection as after a delete: the old index if it still exists, otherwise the
            ' one before it.
            Dim pos As Integer = Me.ComboBox1.SelectedIndex

            StartUp(0)
            Try
                Me.ComboBox1.SelectedIndex = pos
            Catch ex As Exception
                Me.ComboBox1.SelectedIndex = pos - 1
            End Try

        Catch ex As ArgumentNullException
            ' Int32.Parse throws ArgumentNullException when nothing is selected, because
            ' SelectedItem is then Nothing. The retry with CheckBox2 checked skips the removal and
            ' inserts at CurrentOffset instead.
            CheckBox2.Checked = True
            ConvertTextCodeToGCTData()

        Catch ex As Exception
            MsgBox("Text to GCT conversion failed")
        End Try

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ConvertTextCodeToGCTData()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TextBox1.Text = ""
    End Sub


End Class
