Imports System.Diagnostics

' Screen recording during calls (mdl_record_screen): an ffmpeg child process per recording.
Public Class RecordScreenTests
    Inherits MainWindowTest

    ''' <summary>
    ''' A fresh random folder per test instance, so the single-file assertion sees only this test's
    ''' recording.
    ''' </summary>
    Private ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        SOFTPHONE.My.Settings.record_screen = True
        SOFTPHONE.My.Settings.record_screen_path = pasta
    End Sub

    Public Overrides Sub Dispose()
        ' Stops any recording still running, so no ffmpeg process is left after the test.
        start_stop_record_scrren(False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Counts every process named ffmpeg on the machine, so the tests compare with a count taken
    ''' beforehand, never with zero.
    ''' </summary>
    Private Shared Function Gravadores() As Integer
        Return Process.GetProcessesByName("ffmpeg").Length
    End Function

    <Fact>
    Public Sub AnsweredCallIsRecordedInTheChosenFormatUntilItEnds()
        Using pbx As New Pbx("--user", "1001:senha")
            UseAccount(pbx, "1001", "senha")
            Dim f = StartMainWindow()
            Assert.True(pbx.WaitLine("REGISTER 1001 ok"))
            ' The format and quality settings are changed after start-up but before the call, and
            ' take effect for the recording.
            SOFTPHONE.My.Settings.video_record_format = "AVI"
            SOFTPHONE.My.Settings.video_record_frame_rate = 5
            SOFTPHONE.My.Settings.video_record_bit_rate = 128
            SOFTPHONE.My.Settings.video_record_size = 50
            Dim antes = Gravadores()

            pbx.Send("call 1001 5540001 Ana")
            Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0))
            Clique(f.btn_atender)
            Assert.True(pbx.WaitLine("ANSWERED 1001"))
            ' Answering the call starts exactly one more ffmpeg.
            Assert.True(WaitFor(Function() Gravadores() = antes + 1))
            ' A condition that is never true turns WaitFor into a one-second pause, giving the
            ' recording some content.
            WaitFor(Function() False, 1)
            pbx.Send("bye")
            Assert.True(WaitFor(Function() Gravadores() = antes))
        End Using

        Dim arquivo = Assert.Single(Directory.GetFiles(pasta, "*.avi", SearchOption.AllDirectories))
        Assert.Matches("\d\d-\d\d-\d\d-1001\.avi$", arquivo)
        ' In an AVI file, bytes 8 to 11 of the RIFF header read "AVI ", so this checks the
        ' container itself, not only the extension.
        Assert.Equal("AVI ", Text.Encoding.ASCII.GetString(File.ReadAllBytes(arquivo), 8, 4))
    End Sub

    <Fact>
    Public Sub SecondStartStartsNoOtherRecording()
        Dim antes = Gravadores()

        start_stop_record_scrren(True)
        ' A second start while recording must not add another process.
        start_stop_record_scrren(True)
        WaitFor(Function() False, 0.5)
        Assert.Equal(antes + 1, Gravadores())

        start_stop_record_scrren(False)
        ' Checked without waiting, so stopping has already ended the process when the call
        ' returns.
        Assert.Equal(antes, Gravadores())
    End Sub
End Class
