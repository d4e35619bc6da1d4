<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a GCT file in a fresh working folder, the main form opened on it the way
''' the program opens it, and the message boxes that come up closed and read.
''' </summary>
Module GctFolder
    Public Const Header As String = "00D0C0DE00D0C0DE"
    Public Const Footer As String = "F000000000000000"
    Public Const ReverseNameSort As String = "0469F6007C002051"
    Public Const CssFix As String = "046A0C68C2000000" & "1111111122222222" & "3333333344444444" & "5555555566666666"
    Public Const TwoUnknownLines As String = "1234567800000000" & "1234567900000001"
    Public Const TagsInReplays As String = "0404B14038A00000"
    Public Const FourCodes As String = ReverseNameSort & CssFix & TwoUnknownLines & TagsInReplays

    ''' <summary>Makes a new temp folder the working folder and writes header, codes and footer into its RSBE01.gct.</summary>
    Public Sub MakeFolder(codes As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        WriteGct("RSBE01.gct", codes)
    End Sub

    Public Sub WriteGct(name As String, codes As String)
        File.WriteAllBytes(name, MainForm.HexStringToByteArray(Header & codes & Footer))
    End Sub

    Public Function FileHex(name As String) As String
        Return BitConverter.ToString(File.ReadAllBytes(name)).Replace("-", "")
    End Function

    ''' <summary>Shows a new main form, so that its Load runs StartUp on the working folder's file.</summary>
    Public Function OpenMain() As MainForm
        Dim form As New MainForm
        form.Show()
        Return form
    End Function

    Public Function Items(box As ComboBox) As String()
        Return box.Items.Cast(Of Object).Select(Function(item) CStr(item)).ToArray()
    End Function

    ''' <summary>
    ''' Runs the action while a timer closes each message box that it opens; returns their texts.
    ''' Where an input box opens instead, the answer is typed into it and OK is pressed.
    ''' </summary>
    Public Function Answering(action As Action, Optional answer As String = "") As List(Of String)
        Dim seen As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                        Dim text = open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        If text IsNot Nothing Then
                            seen.Add(CStr(text.GetValue(open)))
                            open.Close()
                        ElseIf open.GetType() Is GetType(Form) Then
                            open.Controls.OfType(Of TextBox).Single().Text = answer
                            open.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function
End Module
