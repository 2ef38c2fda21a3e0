' Startup splash form that waits for its timer's second tick and then decides which window comes
' next. On load, it stops a second instance unless settings allow several, caps the window at its
' current size, and resets and saves settings when the stored version differs from the running
' one. The tick handler sends the user to the minimal settings form when minimal_settings fails.
' Otherwise it opens frm_sf_update or frm_softphone depending on sf_check_update, and this form is
' hidden in every branch.
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SQLite
Imports System.Windows.Forms

Public Class frm_load_screen
    Private count_timer_load As Integer = 0

    ''' <summary>
    ''' Adds one extra class style bit to the base parameters, which takes effect when the window
    ''' handle is created.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub tmr_load_Tick(sender As Object, e As EventArgs) Handles tmr_load.Tick
        count_timer_load = count_timer_load + 1

        ' Routing happens only on the second tick; later ticks push the counter past 2 and do
        ' nothing, so the next form is shown once.
        If count_timer_load = 2 Then
            If minimal_settings() Then
                ' A False result leads to frm_sf_update, whose checkbox is seeded from the stored
                ' verificar_atualizacoes flag before it is shown.
                If Not sf_check_update() Then
                    Me.Hide()

                    frm_sf_update.chk_verificar_atualizacoes.Checked = My.Settings.verificar_atualizacoes
                    frm_sf_update.Show()
                Else
                    Me.Hide()
                    Me.Visible = False
                    frm_softphone.Show()
                End If
            Else
                Me.Hide()
                frm_minimal_settings.Show()
            End If
        End If
    End Sub

    Public Function getCreateTime()
        Return System.IO.File.GetCreationTime(Reflection.Assembly.GetExecutingAssembly.Location).Date.ToString("dd/MM/yyy")
    End Function

    Public Function minimal_settings() As Boolean
        ' Checks run in order and return False at the first empty username, password or server, or
        ' a port of zero, so the server test call is reached only when all four are filled.
        If My.Settings.sip_username = "" Then
            Return False
        End If

        If My.Settings.sip_password = "" Then
            Return False
        End If

        If My.Settings.sip_port = 0 Then
            Return False
        End If

        If My.Settings.sip_server = "" Then
            Return False
        End If

        If Not test_request_data_sfcbx(My.Settings.sip_server) Then
            Return False
        End If

        Return True
    End Function

    Private Sub frm_load_screen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not My.Settings.softphone_multiplas_instancias Then
                If PrevInstance() Then
                    ' End terminates the whole process right after the message is dismissed.
                    MsgBox("Uma instância do softphone já encontra-se em execução")
                    End
                End If
            End If
        Catch ex As Exception

        End Try

        ' Copies the size at load time into MaximumSize, so the window cannot be enlarged beyond
        ' it.
        Dim myMaxSize As Size
        myMaxSize.Width = Me.Width
        myMaxSize.Height = Me.Height
        Me.MaximumSize = myMaxSize

        Try
            ' A version mismatch, or any exception while comparing, resets settings, and Save then
            ' persists whichever values result.
            If Not My.Settings.softphone_versao = sf_version Then
                reset_settings_update()
            End If

        Catch ex As Exception
            reset_settings_update()
        End Try

        My.Settings.Save()
    End Sub

    Private Sub frm_load_screen_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    Private Sub frm_load_screen_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Maximizing is undone at once, keeping the window at its fixed size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
