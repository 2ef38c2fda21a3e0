' The first start of a new version resets the settings (reset_settings_update) but keeps the account and codecs.
Public Class ResetSettingsTests
    Inherits MainWindowTest

    <Fact>
    Public Sub NewVersionStartsWithDefaultsKeepingTheAccountAndCodecs()
        Using pbx As New Pbx("--user", "1001:senha")
            UseAccount(pbx, "1001", "senha")
            ' A stored version older than sf_version makes this start the first of a new version.
            SOFTPHONE.My.Settings.softphone_versao = "1.2.36"
            SOFTPHONE.My.Settings.audiocodec_opus = False
            SOFTPHONE.My.Settings.videocodec_vp8 = False
            SOFTPHONE.My.Settings.video_record_format = "FLV"
            ' Saved, so the start-up reads them as stored settings.
            SOFTPHONE.My.Settings.Save()

            StartMainWindow()

            Assert.True(pbx.WaitLine("REGISTER 1001 ok"))
            Assert.Equal(sf_version, SOFTPHONE.My.Settings.softphone_versao)
            Assert.False(SOFTPHONE.My.Settings.audiocodec_opus)
            Assert.False(SOFTPHONE.My.Settings.videocodec_vp8)
            ' FLV was not kept and the default MP4 is back, while both codec flags stay False
            ' across the reset.
            Assert.Equal("MP4", SOFTPHONE.My.Settings.video_record_format)
        End Using
    End Sub
End Class
