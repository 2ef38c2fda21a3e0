Imports System.Diagnostics

''' <summary>
''' Inheriting MainWindowTest gives each test default settings at the start and, at the end, a
''' closed main window with the settings reset again.
''' </summary>
Public Class StartupTests
    Inherits MainWindowTest

    <Fact>
    Public Sub ProgramStartsAndShowsItsMainWindow()
        ' The built program is started as its own mono process, so its real start path runs and
        ' not only the form.
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SOFTPHONE.exe")
        Using p = Process.Start(New ProcessStartInfo("mono", $"""{exe}""") With {.UseShellExecute = False})
            Try
                ' WaitFor returns as soon as the process exits, or after 8 seconds. A process
                ' still running at that point counts as a good start.
                WaitFor(Function() p.HasExited, 8)
                Assert.False(p.HasExited, "the program ended on start")
            Finally
                ' The kill runs even when the assertion fails, so the process never outlives the
                ' test.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        ' The window is then opened inside the test process as well, to check that it is visible
        ' and titled with APP_NAME.
        Dim f = StartMainWindow()
        Assert.True(f.Visible)
        Assert.Equal(f.APP_NAME, f.Text)
    End Sub

    <Fact>
    Public Sub ExceptionWhoseLogFolderCannotBeMadeIsLeftOutOfTheLog()
        Dim pasta = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "softphone", "exeptions")
        Dim guardada = pasta & ".antes"
        ' The parent folder must exist for the blocking file to be written. Any real log folder is
        ' moved aside here and moved back in the Finally block.
        Directory.CreateDirectory(Path.GetDirectoryName(pasta))
        If Directory.Exists(pasta) Then Directory.Move(pasta, guardada)
        ' A file where the folder should be.
        File.WriteAllText(pasta, "")
        Try
            Try
                Throw New Exception("teste")
            Catch ex As Exception
                writeExeption(ex)
            End Try
            ' With a file in its place, the folder cannot be made, so the getter gives an empty
            ' string and not a path. writeExeption must not throw here, or the test fails.
            Assert.Equal("", getExeceptionLogFolder())
        Finally
            ' The file is deleted first because Directory.Move fails while the target name is
            ' taken.
            File.Delete(pasta)
            If Directory.Exists(guardada) Then Directory.Move(guardada, pasta)
        End Try
    End Sub

    ' Every form and control whose designer reads the resource file is built and shown.
    <Fact>
    Public Sub EachResourceBackedFormOpens()
        StartMainWindow()
        For Each name In {"call_history", "contact_card", "frm_audio_mode", "frm_autentica_usuario", "frm_basic_settings",
                          "frm_change_audio_devices", "frm_check_update", "frm_confirmacao", "frm_contatos", "frm_email_setting",
                          "frm_estatisticas", "frm_load_screen", "frm_mediaplayer", "frm_messages", "frm_minimal_settings",
                          "frm_msg_cbx", "frm_popup_call", "frm_reset_settings", "frm_settings", "frm_sf_update", "frm_sip_log",
                          "frm_sobre", "frm_transfer", "frm_video", "ucCallHistory", "ucContato"}
            ' Each name is looked up in the program's assembly under SOFTPHONE and built with its
            ' parameterless constructor, which runs the designer code that reads the resources. A
            ' name that is not found fails the test.
            Dim c = DirectCast(Activator.CreateInstance(GetType(frm_softphone).Assembly.GetType("SOFTPHONE." & name)), Control)
            ' The two user controls are only built and disposed. Forms are also shown, and
            ' DoEvents handles the messages that Show queues before visibility is checked.
            If TypeOf c Is Form Then
                DirectCast(c, Form).Show()
                Application.DoEvents()
                Assert.True(c.Visible, name)
            End If
            c.Dispose()
        Next
    End Sub
End Class
