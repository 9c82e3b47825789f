' Lets the user pick a .PRC picture file and checks its three-byte signature and 128-byte header.
' It shows the header's text fields, size, compression flag and colour flag in text boxes. It then
' decodes the run-length pixel data after offset 128 into red, green and blue intensity arrays.
' Finally it paints them, centred in a 320 by 200 area and optionally doubled, onto a bitmap shown
' in PictureBox1.
Imports System.IO

Public Class Form1

    Private Sub File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File.Click
        Dim fs As FileStream
        Dim fs_size As Long

        ' SX + XS and SY + YS must stay within 320 and 200, so larger pictures are refused.
        Dim A_RED(0 To 320, 0 To 200), A_GRN(0 To 320, 0 To 200), A_BLU(0 To 320, 0 To 200) As Byte
        Dim RUNBYTE, CODE As Byte
        Dim LEVEL As UInt16
        Dim POS As ULong
        Dim CMAXX As UInt16 = 320
        Dim CMAXY As UInt16 = 200
        Dim X, Y As UInt16
        Dim HSX, HSY As UInt16
        Dim BITMAP As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim CLR As Byte


        Dim G As Graphics = Graphics.FromImage(BITMAP)
        Dim pen1 As Pen = New Pen(Drawing.Color.Black, 1)
        Dim clnum As Byte
        Dim afile As String
        Dim fd = New OpenFileDialog()
        Dim XS As UInt16
        Dim YS As UInt16
        Dim BITX As Byte

        ' BITX is the plotting scale: 1 maps each picture pixel to one screen pixel, 2 to a 2 by 2
        ' block, and the box is resized to match.
        If (CheckBox1.Checked = True) Then
            PictureBox1.Width = CMAXX * 2
            PictureBox1.Height = CMAXY * 2
            BITX = 2
        Else
            PictureBox1.Width = CMAXX
            PictureBox1.Height = CMAXY
            BITX = 1
        End If


        fd.Title = "PRCGS File Select"
        fd.InitialDirectory = "D:\PRCGS"
        fd.FileName = ""
        fd.Filter = "PRCSG File|*.PRC"

        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            afile = fd.FileName
            Dim ComStr, ProgStr, ProdStr, DateStr, TimeStr As String
            Dim SX, SY As UInt16
            Dim CMPS As Byte
            Dim PAL(0 To 7) As Byte
            Dim CC As UInt16
            ' The whole file is read into fdata in one call, and all later parsing works on that
            ' array.
            fs = New FileStream(afile, FileMode.Open, FileAccess.Read)
            Dim fdata(fs.Length - 1) As Byte
            fs.Read(fdata, 0, fdata.Length)
            fs_size = fs.Length
            fs.Close()
            ' The header takes the first 128 bytes, so a file of 128 bytes or fewer holds no pixel
            ' data.
            If (fs_size <= 128) Then
                MsgBox("No data FileSize:" & fs_size)
                Return
            End If
            If (fdata(0) <> &H50) Or (fdata(1) <> &H5F) Or (fdata(2) <> &H33) Then
                MsgBox("No PRCGS Header File")
                Return
            End If
            ' Header text fields are fixed-width character runs: a 16-byte comment at byte 5, then
            ' 8-byte fields at 21, 29, 37 and 45, with Trim removing the padding.
            ComStr = ""
            For COPY = 0UL To 15UL
                ComStr = ComStr & Chr(fdata(COPY + 5))
            Next
            txtCOMP.Text = Trim(ComStr)
            ProgStr = ""
            For COPY = 0UL To 7UL
                ProgStr = ProgStr & Chr(fdata(COPY + 21))
            Next
            txtPROG.Text = Trim(ProgStr)

            ProdStr = ""
            For COPY = 0UL To 7UL
                ProdStr = ProdStr & Chr(fdata(COPY + 29))
            Next
            txtPROD.Text = Trim(ProdStr)
            DateStr = ""
            For COPY = 0UL To 7UL
                DateStr = DateStr & Chr(fdata(COPY + 37))
            Next
            txtDate.Text = Trim(DateStr)
            TimeStr = ""
            For COPY = 0UL To 7UL
                TimeStr = TimeStr & Chr(fdata(COPY + 45))
            Next
            txtTime.Text = Trim(TimeStr)
            ' Width and height are stored high byte first, e.g. bytes 1 and 64 give 1*256+64 =
            ' 320.
            SX = fdata(53) * 256 + fdata(54)
            SY = fdata(55) * 256 + fdata(56)
            txtXY.Text = Trim("X:" & SX & " Y:" & SY)
            If (fdata(57) = 0) Then
                txtCompress.Text = "NO Compress"
            Else
                txtCompress.Text = "Compressed"
            End If
            ' A non-zero run code n later selects PAL(n-1) as its extra repeat count.
            For COPY = 0UL To 7UL
                PAL(COPY) = fdata(COPY + 58)
            Next
            CLR = fdata(65)
            If (CLR = 1) Then
                txtColor.Text = "Monochome"
            Else
                txtColor.Text = "COLOR"
            End If
            If (SX > CMAXX) Or (SY > CMAXY) Then
                MsgBox("Picture too large X:" & SX & " Y:" & SY)
                Return
            End If

            ' VB's / is floating division and the result is rounded on assignment, e.g. SX = 255
            ' gives 160 - 127.5 = 32.5, stored as 32.
            XS = CMAXX / 2 - SX / 2
            YS = CMAXY / 2 - SY / 2
            POS = 128UL
            clnum = 0
            X = 0
            Y = 0
            RUNBYTE = 0
            ' Each data byte is one run: the top three bits are a code and the low five bits an
            ' intensity from 0 to 31, scaled by 8 to 0-248.
            Do While POS < fs_size
                RUNBYTE = fdata(POS)
                CODE = Int(RUNBYTE / 32) And 7
                LEVEL = RUNBYTE And &H1F   'Mod 32
                ' Code 0 writes exactly one pixel; code n writes PAL(n-1)+1 pixels, because the
                ' inner loop stops only once CC exceeds CMPS. Example: &H45 (69) gives CODE 2 and
                ' LEVEL 5, and with PAL(1) = 3 it writes four pixels of value 40.
                If CODE = 0 Then
                    CMPS = 0
                Else
                    CODE = CODE - 1
                    CMPS = PAL(CODE)
                End If
                CC = 0
                Do While True
                    If CLR = 1 Then
                        A_RED(X, Y) = (LEVEL * 8)
                        A_GRN(X, Y) = (LEVEL * 8)
                        A_BLU(X, Y) = (LEVEL * 8)
                    Else
                        ' In colour mode the data holds whole planes in sequence (every pixel of
                        ' red, then green, then blue), and clnum says which plane is being filled.
                        If (clnum = 0) Then
                            A_RED(X, Y) = (LEVEL * 8)
                        End If
                        If (clnum = 1) Then
                            A_GRN(X, Y) = (LEVEL * 8)
                        End If
                        If (clnum = 2) Then
                            A_BLU(X, Y) = (LEVEL * 8)
                        End If
                    End If
                    ' Pixels advance in row order, and wrapping past the last row starts the next
                    ' plane at the top left.
                    X = X + 1
                    If X >= SX Then
                        X = 0
                        Y = Y + 1
                        If Y >= SY Then
                            Y = 0
                            clnum = clnum + 1
                        End If
                    End If
                    CC = CC + 1
                    ' Stopping at clnum 3 ends the run once the third plane is full, while the
                    ' outer loop still consumes the remaining bytes.
                    If ((clnum >= 3) Or (CC > CMPS)) Then
                        Exit Do
                    End If
                Loop

                POS = POS + 1
            Loop
            For HSY = 0 To SY - 1
                For HSX = 0 To SX - 1

                    pen1.Color = Drawing.Color.FromArgb(A_RED(HSX, HSY), A_GRN(HSX, HSY), A_BLU(HSX, HSY))
                    ' A 1 by 1 rectangle outline covers a 2 by 2 pixel block, so at BITX 2 each
                    ' picture pixel fills its doubled cell.
                    G.DrawRectangle(pen1, (HSX + XS) * BITX, (HSY + YS) * BITX, 1, 1)
                Next
            Next

            pen1.Dispose()
            G.Dispose()
            fd.Dispose()
            ' The previous image is disposed before it is replaced, so its GDI+ resources are
            ' freed on each load.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = BITMAP
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, without the normal form closing events.
    ''' </summary>
    Private Sub Mclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mclose.Click
        End
    End Sub

    ''' <summary>
    ''' Toggling the checkbox does nothing by itself; File_Click reads its state only when the next
    ''' file is opened.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub
End Class
