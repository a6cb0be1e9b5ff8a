''' <summary>
''' Converts fixed-size raw images, three bytes per pixel, into packed byte formats and saves them,
''' with one button handler per format: a 504-pixel one-bit image packed into 63 bytes plus a zero
''' byte, a 320 by 200 one-bit image, and a 160 by 200 image at two bits per pixel. Each handler
''' takes the same path. ofd_Loader picks the input, and a length that is not exactly right stops
''' the handler with a message. Otherwise the whole file is read into Buffer, packed into
''' WorkBuffer, and offered to a save dialog under the input name without its extension. The two
''' 200-row formats reorder rows into 8-byte cells of eight stacked rows, forty cells across, and
''' share sfd_BitmapSaver.
''' </summary>
Public Class frm_Main

    ''' <summary>
    ''' STAThread puts the UI thread in a single-threaded apartment, which Windows Forms and its
    ''' common file dialogs need; Application.Run then shows the form and runs the message loop
    ''' until it closes.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New frm_Main())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each 24-byte group of the input is eight pixels of three bytes; only the first byte of each
    ''' pixel is tested, and each pixel supplies one bit, leftmost pixel in bit 7.
    ''' </summary>
    Private Sub btn_ConvertSprite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ConvertSprite.Click
        Dim Result As DialogResult
        Dim DataFile As System.IO.Stream
        Dim Buffer(1511) As Byte
        Dim WorkBuffer(63) As Byte
        Dim I As Integer
        Result = ofd_Loader.ShowDialog(Me)
        If Result = DialogResult.OK Then
            DataFile = ofd_Loader.OpenFile
            ' 1512 is 63 groups of 24 bytes; any other length closes the stream and nothing is
            ' converted.
            If DataFile.Length <> 1512 Then
                MsgBox("Invalid Size!!!")
                DataFile.Close()
            Else
                DataFile.Read(Buffer, 0, 1512)

                DataFile.Close()

                For I = 0 To 62

                    ' Pixel k's first byte is masked with bit 7-k, the eight results are summed,
                    ' and the sum is subtracted from 255, so a first byte of 255 yields a 0 bit
                    ' and a first byte of 0 yields a 1 bit. For first bytes
                    ' 255,0,255,0,255,0,255,0 the sum is 128+32+8+2 = 170 and the output is 85.
                    WorkBuffer(I) = 255 - (((Buffer(I * 24) And 128) + _
                    (Buffer((I * 24) + 3) And 64) + _
                    (Buffer((I * 24) + 6) And 32) + _
                    (Buffer((I * 24) + 9) And 16) + _
                    (Buffer((I * 24) + 12) And 8) + _
                    (Buffer((I * 24) + 15) And 4) + _
                    (Buffer((I * 24) + 18) And 2) + _
                    (Buffer((I * 24) + 21) And 1)))

                Next

                WorkBuffer(I) = 0

                ' Drop the extension so the save dialog adds its own.
                sfd_SpriteSaver.FileName = System.IO.Path.ChangeExtension(ofd_Loader.FileName, Nothing)

                Result = sfd_SpriteSaver.ShowDialog(Me)

                If Result = DialogResult.OK Then
                    ' FileMode.Create replaces any existing file of that name.
                    DataFile = New System.IO.FileStream(sfd_SpriteSaver.FileName, IO.FileMode.Create)
                    DataFile.Write(WorkBuffer, 0, 64)
                    DataFile.Close()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Input is 320 by 200 pixels at three bytes each, giving 8000 output bytes of eight pixels;
    ''' each byte is computed as in the sprite handler, and only its destination differs.
    ''' </summary>
    Private Sub btn_ConvertBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ConvertBitmap.Click
        Dim Result As DialogResult
        Dim DataFile As System.IO.Stream
        Dim Buffer(191999) As Byte
        Dim WorkBuffer(7999) As Byte
        Dim I, X, Y As Integer
        Result = ofd_Loader.ShowDialog(Me)
        If Result = DialogResult.OK Then
            DataFile = ofd_Loader.OpenFile
            If DataFile.Length <> 192000 Then
                MsgBox("Invalid Size!!!")
                DataFile.Close()
            Else
                DataFile.Read(Buffer, 0, 192000)

                DataFile.Close()
                For I = 0 To 7999
                    X = I Mod 40
                    Y = Int(I / 40)
                    ' The row is split into cell row (Y \ 8) and line within the cell (Y And 7);
                    ' each cell row takes 320 bytes and each cell 8. For I = 330, X = 10 and row
                    ' 8, giving 320 + 80 + 0 = 400.
                    Y = (Int(Y / 8) * 320) + (X * 8) + (Y And 7)
                    WorkBuffer(Y) = 255 - (((Buffer(I * 24) And 128) + _
                    (Buffer((I * 24) + 3) And 64) + _
                    (Buffer((I * 24) + 6) And 32) + _
                    (Buffer((I * 24) + 9) And 16) + _
                    (Buffer((I * 24) + 12) And 8) + _
                    (Buffer((I * 24) + 15) And 4) + _
                    (Buffer((I * 24) + 18) And 2) + _
                    (Buffer((I * 24) + 21) And 1)))


                Next

                sfd_BitmapSaver.FileName = System.IO.Path.ChangeExtension(ofd_Loader.FileName, Nothing)

                Result = sfd_BitmapSaver.ShowDialog(Me)

                If Result = DialogResult.OK Then
                    DataFile = New System.IO.FileStream(sfd_BitmapSaver.FileName, IO.FileMode.Create)
                    DataFile.Write(WorkBuffer, 0, 8000)
                    DataFile.Close()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Input is 160 by 200 pixels at three bytes each; every 24-byte group of eight pixels fills
    ''' two output bytes holding four two-bit pixels each.
    ''' </summary>
    Private Sub btn_ConvertMulticolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ConvertMulticolor.Click
        Dim Result As DialogResult
        Dim DataFile As System.IO.Stream
        Dim Buffer(95999) As Byte
        Dim WorkBuffer(7999) As Byte
        Dim I, X, Y As Integer
        Result = ofd_Loader.ShowDialog(Me)
        If Result = DialogResult.OK Then
            DataFile = ofd_Loader.OpenFile
            If DataFile.Length <> 96000 Then
                MsgBox("Invalid Size!!!")
                DataFile.Close()
            Else
                DataFile.Read(Buffer, 0, 96000)

                DataFile.Close()
                For I = 0 To 3999
                    ' Each group covers two byte columns, so X is the even column of the pair.
                    X = (I Mod 20) * 2
                    Y = Int(I / 20)
                    Y = (Int(Y / 8) * 320) + (X * 8) + (Y And 7)
                    WorkBuffer(Y) = 0
                    ' Within each two-bit pair, a first channel of exactly 255 sets both bits, the
                    ' second the high bit, the third the low bit; other values set nothing. A
                    ' first pixel of 0,255,0 gives 128, and 0,255,255 gives 192.
                    If Buffer(I * 24) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 192
                    End If
                    If Buffer((I * 24) + 1) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 128
                    End If
                    If Buffer((I * 24) + 2) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 64
                    End If
                    If Buffer((I * 24) + 3) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 48
                    End If
                    If Buffer((I * 24) + 4) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 32
                    End If
                    If Buffer((I * 24) + 5) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 16
                    End If
                    If Buffer((I * 24) + 6) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 12
                    End If
                    If Buffer((I * 24) + 7) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 8
                    End If
                    If Buffer((I * 24) + 8) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 4
                    End If
                    If Buffer((I * 24) + 9) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 3
                    End If
                    If Buffer((I * 24) + 10) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 2
                    End If
                    If Buffer((I * 24) + 11) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 1
                    End If
                    ' Adding 8 moves to the same line of the next cell to the right, which
                    ' receives pixels 4 to 7 of the group.
                    Y += 8
                    If Buffer((I * 24) + 12) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 192
                    End If
                    If Buffer((I * 24) + 13) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 128
                    End If
                    If Buffer((I * 24) + 14) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 64
                    End If
                    If Buffer((I * 24) + 15) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 48
                    End If
                    If Buffer((I * 24) + 16) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 32
                    End If
                    If Buffer((I * 24) + 17) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 16
                    End If
                    If Buffer((I * 24) + 18) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 12
                    End If
                    If Buffer((I * 24) + 19) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 8
                    End If
                    If Buffer((I * 24) + 20) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 4
                    End If
                    If Buffer((I * 24) + 21) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 3
                    End If
                    If Buffer((I * 24) + 22) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 2
                    End If
                    If Buffer((I * 24) + 23) = 255 Then
                        WorkBuffer(Y) = WorkBuffer(Y) Or 1
                    End If


                Next

                sfd_BitmapSaver.FileName = System.IO.Path.ChangeExtension(ofd_Loader.FileName, Nothing)

                Result = sfd_BitmapSaver.ShowDialog(Me)

                ' Cancelling either dialog leaves no file written.
                If Result = DialogResult.OK Then
                    DataFile = New System.IO.FileStream(sfd_BitmapSaver.FileName, IO.FileMode.Create)
                    DataFile.Write(WorkBuffer, 0, 8000)
                    DataFile.Close()

                End If
            End If
        End If
    End Sub
End Class
