' Drives Form1 as the program builds it: the dialogs it opens are answered by a timer on the same
' thread, and the .PRC files are written into a temporary folder.
Public Class Form1Tests

    ''' <summary>
    ''' One randomly named folder under the temp path is created once, when the class is first used,
    ''' and every test writes its .PRC files there by name, so a later write of the same name
    ''' overwrites an earlier one.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' The order matters: the first test compares these boxes' texts in this order, and the refusal
    ''' test sets and rechecks every one of them.
    ''' </summary>
    Private Shared ReadOnly Boxes As String() = {"txtCOMP", "txtPROG", "txtPROD", "txtDate", "txtTime", "txtCompress", "txtColor", "txtXY"}

    ' The 128-byte header that Form1 reads, then one byte a run.
    Private Shared Function Picture(mark As String, SX As Integer, SY As Integer, compress As Byte, PAL As Byte(), CLR As Byte, runs As Byte()) As Byte()
        ' Dim gives the upper bound, so the array holds 128 header bytes plus one byte for each
        ' run.
        Dim data(127 + runs.Length) As Byte
        ' Each character becomes one byte from offset 0; the 3-character mark comes first, and the
        ' first test expects these fields back, trimmed, in the text boxes.
        Dim fields = mark & "  PC-9801         ALICE   BOB     19/04/2912:34:56"
        For i = 0 To fields.Length - 1
            data(i) = AscW(fields(i))
        Next
        ' Width and height are stored high byte first, so 640 becomes 2 at offset 53 and 128 at
        ' offset 54.
        data(53) = SX \ 256 : data(54) = SX Mod 256 : data(55) = SY \ 256 : data(56) = SY Mod 256
        data(57) = compress
        ' PAL must hold exactly 7 bytes, filling offsets 58 to 64, or it would reach past CLR's
        ' place at 65.
        PAL.CopyTo(data, 58)
        data(65) = CLR
        runs.CopyTo(data, 128)
        Return data
    End Function

    Private Shared Function Write(name As String, data As Byte()) As String
        Dim file = Path.Combine(Folder, name)
        System.IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    Private Shared Function Find(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            ' If evaluates only the branch it picks, so the search recurses into a child only when
            ' that child is not itself a match, giving a depth-first result.
            Dim found = If(TypeOf child Is T AndAlso match(child), child, Find(child, match))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' Clicks "Open File", picks file in the dialog, and reads and closes a MsgBox. Returns its
    ' message, or Nothing when none came.
    Private Shared Function OpenFile(form As Form1, file As String) As String
        Dim message As String = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' ToArray takes a snapshot, so closing a form inside the loop does not change
                    ' the collection being walked.
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                        ' Only form types that declare a private msgbox_text field count as
                        ' message boxes here.
                        Dim text = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If open.Text = "PRCGS File Select" Then
                            ' The empty combo box is taken to be the file name box.
                            Find(Of ComboBox)(open, Function(box) box.Text = "").Text = file
                            Find(Of Button)(open, Function(button) button.Text = "Open").PerformClick()
                        ElseIf text IsNot Nothing Then
                            message = text.GetValue(open)
                            open.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            ' PerformClick returns only after the dialogs have closed, because the timer keeps
            ' ticking inside their modal message loops.
            CType(form.Controls("File"), Button).PerformClick()
        End Using
        Return message
    End Function

    Private Shared Function Pixel(form As Form1, X As Integer, Y As Integer) As Color
        Return CType(CType(form.Controls("PictureBox1"), PictureBox).Image, Bitmap).GetPixel(X, Y)
    End Function

    Private Shared Function Start(file As String, arguments As String) As Process
        ' Redirecting standard output requires UseShellExecute to be False.
        Return Process.Start(New ProcessStartInfo(file, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    End Function

    <Fact>
    Public Sub OpensColourCompressedPicture()
        ' 8 × 2 pixels a plane: code 1 runs PAL(0) + 1 = 4 pixels, code 2 runs PAL(1) + 1 = 2, code 0
        ' gives one. Red levels are 1 to 6, green 11 to 16, blue 21 to 26.
        Dim runs As New List(Of Byte)
        For plane = 0 To 2
            Dim L = plane * 10
            ' Plane 0, row 0: level 1 for four pixels, level 2 for two, then 3 and 4 gives 8; row
            ' 1: two runs of 4 at levels 5 and 6.
            runs.AddRange({&H20 Or (1 + L), &H40 Or (2 + L), 3 + L, 4 + L, &H20 Or (5 + L), &H20 Or (6 + L)})
        Next
        Dim levels = {{1, 1, 1, 1, 2, 2, 3, 4}, {5, 5, 5, 5, 6, 6, 6, 6}}
        Using form As New Form1()
            form.Show()
            Assert.Null(OpenFile(form, Write("COLOR.PRC", Picture("P_3", 8, 2, 1, {3, 1, 0, 0, 0, 0, 0}, 0, runs.ToArray()))))
            Assert.Equal({"PC-9801", "ALICE", "BOB", "19/04/29", "12:34:56", "Compressed", "COLOR", "X:8 Y:2"},
                         Boxes.Select(Function(name) form.Controls(name).Text))
            For Y = 0 To 1
                For X = 0 To 7
                    ' Each level is scaled by 8, so the planes' offsets of 10 and 20 add 80 to
                    ' green and 160 to blue.
                    Dim L = levels(Y, X) * 8
                    Assert.Equal(Color.FromArgb(L, L + 80, L + 160), Pixel(form, 156 + X, 99 + Y))
                Next
            Next
            ' The pixel just left of the picture stays fully transparent.
            Assert.Equal(0, Pixel(form, 155, 99).A)
            ' A palette entry of 255 runs 256 pixels, a whole 256 × 1 plane.
            Assert.Null(OpenFile(form, Write("RUN.PRC", Picture("P_3", 256, 1, 1, {255, 0, 0, 0, 0, 0, 0}, 0, {&H21, &H22, &H23}))))
            ' Runs of levels 1, 2 and 3 give 8, 16 and 24, and the single 256-pixel run colours
            ' the first and the last pixel alike.
            Assert.Equal(Color.FromArgb(8, 16, 24), Pixel(form, 32, 100))
            Assert.Equal(Color.FromArgb(8, 16, 24), Pixel(form, 287, 100))
        End Using
    End Sub

    <Fact>
    Public Sub OpensMonochromeUncompressedPictureDoubled()
        Using form As New Form1()
            form.Show()
            CType(form.Controls("CheckBox1"), CheckBox).Checked = True
            ' With CLR 1 and no compression, each byte is one grey pixel, at levels 0 to 7.
            Assert.Null(OpenFile(form, Write("MONO.PRC", Picture("P_3", 4, 2, 0, New Byte(6) {}, 1, {0, 1, 2, 3, 4, 5, 6, 7}))))
            Assert.Equal("NO Compress", form.Controls("txtCompress").Text)
            Assert.Equal("Monochome", form.Controls("txtColor").Text)
            For Y = 0 To 1
                For X = 0 To 3
                    Dim L = (Y * 4 + X) * 8
                    Dim grey = Color.FromArgb(L, L, L)
                    ' With the checkbox set, each pixel fills a 2 × 2 block, so opposite corners
                    ' are checked.
                    Assert.Equal(grey, Pixel(form, (158 + X) * 2, (99 + Y) * 2))
                    Assert.Equal(grey, Pixel(form, (158 + X) * 2 + 1, (99 + Y) * 2 + 1))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RefusesShortFilesFilesWithoutTheMarkAndTooLargePictures()
        Using form As New Form1()
            form.Show()
            ' Marking the boxes shows that refused files leave the earlier values in place.
            For Each name In Boxes
                form.Controls(name).Text = "kept"
            Next
            Assert.Equal("No data FileSize:128", OpenFile(form, Write("SHORT.PRC", New Byte(127) {})))
            ' Each mark spoils exactly one character of "P_3".
            For Each mark In {"X_3", "PX3", "P_X"}
                Assert.Equal("No PRCGS Header File", OpenFile(form, Write("MARK.PRC", Picture(mark, 1, 1, 0, New Byte(6) {}, 1, {31}))))
            Next
            Assert.All(Boxes, Sub(name) Assert.Equal("kept", form.Controls(name).Text))
            Assert.Equal("Picture too large X:640 Y:200", OpenFile(form, Write("WIDE.PRC", Picture("P_3", 640, 200, 0, New Byte(6) {}, 1, {31}))))
            Assert.Equal("Picture too large X:320 Y:400", OpenFile(form, Write("TALL.PRC", Picture("P_3", 320, 400, 0, New Byte(6) {}, 1, {31}))))
        End Using
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgram()
        ' The built assembly runs under mono, and CodeBase is a URI, so it is turned into a local
        ' path.
        Using program = Start("mono", """" & New Uri(GetType(Form1).Assembly.CodeBase).LocalPath & """")
            Try
                ' timeout limits the wait for the visible Close window to 30 seconds; the output
                ' is that window's id.
                Dim button = Start("timeout", "30 xdotool search --sync --onlyvisible --name ^Close$").StandardOutput.ReadToEnd().Trim()
                ' The button shows before the program reads its clicks, so it is clicked again each second.
                For attempt = 1 To 10
                    Start("xdotool", "mousemove --window " & button & " 5 5 click 1").WaitForExit()
                    If program.WaitForExit(1000) Then Exit For
                Next
                Assert.True(program.HasExited)
                Assert.Equal(0, program.ExitCode)
            Finally
                ' Kills the program if the clicks failed, so that no process is left running.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
