' Stand-in for the MetroFramework UI library (not to be had here): the one control the project uses,
' a plain TrackBar under MetroFramework's name, for frm_audio_mode's ring volume.
Namespace Controls
    Public Class MetroTrackBar
        Inherits System.Windows.Forms.TrackBar
    End Class
End Namespace
