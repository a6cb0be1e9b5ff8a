Imports System.IO
Imports Xunit

''' <summary>
''' Drives the real converter window as a user does: each test starts the program with mono,
''' clicks a button with xdotool, types full paths into its file dialogs and reads what it saved.
''' Needs an X display (xvfb-run) and xdotool; the size refusal also reads the clipboard with xclip.
''' </summary>
Public Class ConverterTests
    Implements IDisposable

    Private ReadOnly WorkDir As String = Directory.CreateTempSubdirectory("c64conv").FullName
    Private ReadOnly App As Process

    Public Sub New()
        Dim Info As New ProcessStartInfo("mono")
        Info.ArgumentList.Add(Path.Combine(AppContext.BaseDirectory, "C64GfxSpriteConverter.exe"))
        App = Process.Start(Info)
        Find("PC -> Commodore 64 Bitmap&Sprite Data Converter")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        App.Kill()
        App.WaitForExit()
        Directory.Delete(WorkDir, True)
    End Sub

    <Fact>
    Public Sub StartShowsTheThreeButtons()
        For Each Button As String In {"Convert Sprite", "Convert Bitmap", "Convert Multicolor"}
            Assert.NotEmpty(Find(Button))
        Next
    End Sub

    <Fact>
    Public Sub SpritePacksThreeBytesARowAndEndsWithZero()
        Dim Input As Byte() = Pixels(24 * 21, 0, 255)
        Dim Expected(63) As Byte
        For I As Integer = 0 To 62
            Expected(I) = HiresByte(Input, I * 8)
        Next
        Assert.Equal(Expected, Convert("Convert Sprite", Input, "Enter Sprite Filename", 64))
    End Sub

    <Fact>
    Public Sub BitmapPutsEachRowByteInItsCell()
        Dim Input As Byte() = Pixels(320 * 200, 0, 255)
        Dim Expected(7999) As Byte
        For Row As Integer = 0 To 199
            For Column As Integer = 0 To 39
                Expected(Cell(Row, Column)) = HiresByte(Input, Row * 320 + Column * 8)
            Next
        Next
        Assert.Equal(Expected, Convert("Convert Bitmap", Input, "Enter Bitmap Filename", 8000))
    End Sub

    <Fact>
    Public Sub MulticolorOrsTheBitPairsOfChannelsAt255()
        Dim Input As Byte() = Pixels(160 * 200, 0, 254, 255)
        Dim Expected(7999) As Byte
        For Row As Integer = 0 To 199
            For Column As Integer = 0 To 39
                Dim Value As Integer = 0
                For K As Integer = 0 To 3
                    Dim P As Integer = (Row * 160 + Column * 4 + K) * 3
                    Dim Pair As Integer = If(Input(P) = 255, 3, 0) Or If(Input(P + 1) = 255, 2, 0) Or If(Input(P + 2) = 255, 1, 0)
                    Value = Value Or (Pair << (6 - 2 * K))
                Next
                Expected(Cell(Row, Column)) = CByte(Value)
            Next
        Next
        Assert.Equal(Expected, Convert("Convert Multicolor", Input, "Enter Bitmap Filename", 8000))
    End Sub

    ''' <summary>Each button refuses a file of another size, here another job's size, and saves nothing.</summary>
    <Fact>
    Public Sub WrongSizeIsRefusedAndNothingIsSaved()
        Dim InputPath As String = Path.Combine(WorkDir, "wrong.raw")
        For Each Attempt As (Button As String, Size As Integer) In {("Convert Sprite", 1000), ("Convert Bitmap", 96000), ("Convert Multicolor", 192000)}
            File.WriteAllBytes(InputPath, New Byte(Attempt.Size - 1) {})
            Click(Attempt.Button)
            Answer("Select Raw Data", InputPath)
            Find("C64GfxSpriteConverter")
            Run("xdotool", "key", "ctrl+c")
            Assert.Contains("Invalid Size!!!", Run("xclip", "-o", "-selection", "clipboard"))
            Run("xdotool", "key", "Return")
            WaitGone("C64GfxSpriteConverter")
            Assert.Empty(Run("xdotool", "search", "--onlyvisible", "--name", "Filename$"))
            Assert.Equal({InputPath}, Directory.GetFiles(WorkDir))
        Next
    End Sub

    ''' <summary>Random pixels whose every channel is one of the given values.</summary>
    Private Shared Function Pixels(ByVal Count As Integer, ParamArray Values() As Byte) As Byte()
        Dim Generator As New Random(64)
        Dim Result(Count * 3 - 1) As Byte
        For I As Integer = 0 To Result.Length - 1
            Result(I) = Values(Generator.Next(Values.Length))
        Next
        Return Result
    End Function

    ''' <summary>Eight pixels from the given one on, leftmost in bit 7, a bit set where red is 0.</summary>
    Private Shared Function HiresByte(ByVal Input As Byte(), ByVal FirstPixel As Integer) As Byte
        Dim Value As Integer = 0
        For K As Integer = 0 To 7
            If Input((FirstPixel + K) * 3) = 0 Then Value = Value Or (128 >> K)
        Next
        Return CByte(Value)
    End Function

    Private Shared Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Integer
        Return (Row \ 8) * 320 + Column * 8 + (Row And 7)
    End Function

    ''' <summary>Runs one job on an input file without an extension and returns the saved file once it is whole.</summary>
    Private Function Convert(ByVal Button As String, ByVal Input As Byte(), ByVal SaveTitle As String, ByVal Length As Integer) As Byte()
        Dim InputPath As String = Path.Combine(WorkDir, "in")
        Dim OutputPath As String = Path.Combine(WorkDir, "out.c64")
        File.WriteAllBytes(InputPath, Input)
        Click(Button)
        Answer("Select Raw Data", InputPath)
        Answer(SaveTitle, OutputPath)
        Dim Deadline As Date = Date.Now.AddSeconds(20)
        Do Until File.Exists(OutputPath) AndAlso New FileInfo(OutputPath).Length >= Length OrElse Date.Now > Deadline
            Threading.Thread.Sleep(100)
        Loop
        Return File.ReadAllBytes(OutputPath)
    End Function

    Private Sub Click(ByVal Button As String)
        Run("xdotool", "mousemove", "--window", Find(Button), "10", "10", "click", "1")
    End Sub

    ''' <summary>Types a full path into the dialog's File name box, which has the focus, and presses Return.</summary>
    Private Sub Answer(ByVal Title As String, ByVal FilePath As String)
        Find(Title)
        Threading.Thread.Sleep(500)
        Run("xdotool", "type", FilePath)
        Run("xdotool", "key", "Return")
    End Sub

    ''' <summary>Waits for a shown window whose whole name is the title, and returns its id.</summary>
    Private Shared Function Find(ByVal Title As String) As String
        Return Run("xdotool", "search", "--sync", "--onlyvisible", "--name", "^" & Title & "$").Split(vbLf)(0)
    End Function

    Private Shared Sub WaitGone(ByVal Title As String)
        Dim Deadline As Date = Date.Now.AddSeconds(20)
        Do While Run("xdotool", "search", "--onlyvisible", "--name", "^" & Title & "$") <> "" AndAlso Date.Now < Deadline
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Runs a tool and returns what it printed; one that hangs (a window that never shows) fails the test.</summary>
    Private Shared Function Run(ByVal Program As String, ParamArray Args() As String) As String
        Dim Info As New ProcessStartInfo(Program) With {.RedirectStandardOutput = True}
        For Each Arg As String In Args
            Info.ArgumentList.Add(Arg)
        Next
        Using Child As Process = Process.Start(Info)
            Dim Output As Task(Of String) = Child.StandardOutput.ReadToEndAsync()
            If Not Child.WaitForExit(20000) Then
                Child.Kill()
                Throw New TimeoutException(Program & " " & String.Join(" ", Args))
            End If
            Return Output.Result.Trim()
        End Using
    End Function
End Class
