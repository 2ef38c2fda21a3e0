Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Net

Module mdl_commons
    ''' <summary>
    ''' _a_k and _a_iK are passed as the pass and vetor arguments of _a_encode and _a_decode. Those
    ''' functions Base64-decode them and use the UTF-8 bytes as the Rijndael key and IV. Because
    ''' block and key size are both set to 256 bits there, each value must decode to exactly 32
    ''' bytes, or setting Key or IV throws.
    ''' </summary>
    Public _a_k As String = "RTdFOTRGMUI4NkMxI0RBODJDQGI1OTQ5IThiYjBhMTM="
    Public _a_iK As String = "M0QwZjI1NzQ4ZTYzQWMzNTFjZjQ1MDJjQDU1YkI2MDk="
    Public __a_k_b As String = "UHJvTHQyQjRLQ1dsSmdoSnhJNmlYVEJmWHkvempteGRzYktYZzNUY2hPa1JSZi9Cd1dQM1lSYkpUNjAyTzlKZE9ia0h4RVJ2aWFFbjlkeHZxZjFlbHNwOStyclI5endwTnBaQ1Q4UUkyNER6NzhaQmVEYm1XcExnK1FuNVJwMUJQWHBwWHJqK0FoQmt2blJCRU9iVGU1dkZ0djhKV0grbEVqaEc2aDlHaUVXMytBSld4amtQWkZUbmw2WjF0M2VWUDFnL1FxK1RhTHdqWG9Cc0NIdStBbzhoUHZhSnRXMjNTT0Zsc2JvM1JFd0FacndDdW5peXJSMktNM1NzemRsdw=="
    Public _a_k_u As String = "QkpMd0tqYWovZHBkaWpvZTFsemRFRi92MlRPdUoraDlXOUtSVU80OGtvYTgyYi83cGlDN05zZUVTZGZlbkcvbUdvRTJmY2JOazk4U1dPRFZ1RGdRQXc9PQ=="
    Public _a_k_re As String = "QkpMd0tqYWovZHBkaWpvZTFsemRFRi92MlRPdUoraDlXOUtSVU80OGtvWVRlRU5uc3hIVVltS1NvRk9sTzZnbmk1eE1zZ2RCeXQrclB0TjdFWUV3RGc9PQ=="
    Public _a_k_rc As String = "QkpMd0tqYWovZHBkaWpvZTFsemRFRi92MlRPdUoraDlXOUtSVU80OGtvYWV2TzVmRG1ZdzhSM0FsWFhwZWdHY0lXVkRuK1Fld0V1NmZvUllaTkkrZEE9PQ=="

    ''' <summary>
    ''' __a_k_s is used in two ways. get_request_data_sf sends it unchanged as the first field of
    ''' every request. email_setup_sf_code Base64-decodes and decrypts it to obtain the value stored
    ''' in sip_server.
    ''' </summary>
    Public __a_k_s As String = "RHloQThMdjdqc2hIYkErcFpGeEs2d2txVmNtelhjSVQ0RXBCcjcwN0NlZz0="
    Public __ac_k_c As String = "dExYOTJXaGJLY3FES25NdzdsS2p5d0tDYkJpVFJCcFB5RkNyQkdiSi96alF0R0szY1BpY3l6cmo2RFlUaXBsVTNLSXR0akRpSmhDMkJwakUwOXBGOFE9PQ=="

    Public _dz_n As String = "VWlaUFl4dmZGTEpGc0pWd3l2S3pkRnZFWWJrQW1EV0JOajI3TDIzcDVjaz0="
    Public _dz_e As String = "TThJeEZzdHF4TkwwUmUzMkVyLzY1WmVBUGVsSFMvVjdud2hReFdzd3p1RT0="
    Public _dz_q As String = "dzJ6cEpJcnZSai9iQko3bDFwTCtZaHA4d0ZiRHkxanVUclJ0L292KzJlST0="

#Region "variaveis controle"

    Public disable_actions As Boolean = False
    Public up_ts_diff As Long = 86400 '86400 24h
    Public up_dw_url As String = ""
    Public up_dw_nv As String = ""
    Public contatos_ts_dif As Integer = 86400
#End Region

    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '------REQUEST DATA--------------------------------------------------------------
    Public mb_id As String = ""
    ''' <summary>
    ''' These fields cache hardware identifiers; an empty string means not read yet.
    ''' get_request_data_sf fills any that are still empty, so a lookup that failed and returned ""
    ''' is retried on the next call. cp_id is also compared against the first field of every server
    ''' reply.
    ''' </summary>
    Public hd_id As String = ""
    Public cp_id As String = ""
    Public mc_id As String = ""
    ''' <summary>
    ''' _c_encode joins decimal character codes with this separator and _c_decode splits on it.
    ''' </summary>
    Public _c_ssep As Char = "|"
    ''' <summary>
    ''' This separator joins the fields of the requests built by get_request_data_sf and its
    ''' callers, and test_request_data_sf splits its decrypted reply on it.
    ''' </summary>
    Public _r_ssep As String = "[#__#]"
    ''' <summary>
    ''' email_setup_sf and email_setup_sf_code split their decrypted replies on this single
    ''' character rather than on _r_ssep.
    ''' </summary>
    Public _rRsep As Char = "#"

    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '------Aplication Debug ---------------------------------------------------------
    Public app_debug_level As Integer = 0

    ''' <summary>
    ''' Registers the current extension for push delivery with a fixed HTTPS endpoint using a GET
    ''' query string. The reply is only written to the console and every exception is swallowed, so
    ''' callers get no indication of success or failure.
    ''' </summary>
    Public Sub registraPush()

        Dim url As String = ""
        Dim tk As String = "REQUEST_TOKEN_PLACEHOLDER"
        ' get_mb_serial hides WMI errors and can return "", in which case push_device_id is sent
        ' empty.
        Dim devide_id As String = get_mb_serial()
        Dim push_sip_server As String = My.Settings.sip_server
        Dim push_sip_user As String = My.Settings.sip_username
        Dim push_os As String = "windows"
        Dim push_token As String = _b_encode(push_sip_user & "@" & push_sip_server)

        url &= "?request_token=" & tk
        url &= "&push_device_id=" & devide_id
        ' Server and user are appended without escaping, so they must not contain characters such
        ' as & or # that would break the query string.
        url &= "&push_callbox=" & push_sip_server
        url &= "&push_ramal=" & push_sip_user
        url &= "&push_os=" & push_os
        ' Base64 output can contain +, / and =, which carry meaning inside a query string, so only
        ' the token is escaped here.
        url &= "&push_token=" & Uri.EscapeDataString(push_token)

        Dim full_url As String = "https://push.pbx-service.example/windows/registra_ramal" & url
        Console.WriteLine("update push: " & full_url)
        Try
            Dim WC As New WebClient
            WC.Encoding = System.Text.Encoding.UTF8
            WC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
            ' Both ServicePointManager settings are process-wide and affect every later request in
            ' the application. Setting SecurityProtocol to Tls12 replaces any other protocols that
            ' were allowed before.
            System.Net.ServicePointManager.Expect100Continue = True
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            Dim test As String = WC.DownloadString(full_url)
            Dim test2 As String = WC.ResponseHeaders.ToString

            ' A blank body becomes the same "ERRO_EMPTY" marker that callbox_request uses,
            ' although here it is only printed.
            If test.Trim = "" Then test = "ERRO_EMPTY"

            Console.WriteLine("update push: " & test)
            Return
        Catch ex As Exception
            Console.WriteLine("update push: exeption")
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Sends the AutenticaUsuario command through callbox_request up to 20 times and stops at the
    ''' first reply that is neither "ERRO_EXEPTION" nor "ERRO_EMPTY". The server's reply text is
    ''' returned unchanged, while 20 failures return "". Each exception makes callbox_request sleep
    ''' for one second, so 20 unreachable attempts block for at least 20.5 seconds.
    ''' </summary>
    Public Function autentica_usuario(login As String, senha As String) As String

        ' Login and password are URI-escaped because callbox_request appends the command to the
        ' query without further escaping.
        Dim comando As String = "comando=AutenticaUsuario&Login=" & Uri.EscapeDataString(login) & "&Senha=" & Uri.EscapeDataString(senha) & "&Retorno=1"
        Dim count As Integer = 0
        Dim result As String = ""
        ' The counter runs from 0 to 19, giving 20 attempts; setting it to 30 on success has no
        ' effect because Exit Do leaves the loop immediately.
        Do While count < 20
            result = callbox_request(comando)
            If result <> "ERRO_EXEPTION" And result <> "ERRO_EMPTY" Then
                'sucesso
                count = 30
                Exit Do
            End If
            count += 1
            ' Clearing result means a caller sees "" after the last failure instead of one of the
            ' error markers.
            result = ""
        Loop
        ' This half-second pause runs after both success and failure and blocks the calling
        ' thread.
        Threading.Thread.Sleep(500)

        Return result
    End Function

    ''' <summary>
    ''' Sends a plain HTTP GET to the configured SIP server's webservice and returns the body as
    ''' text. A blank body returns "ERRO_EMPTY" and any exception returns "ERRO_EXEPTION". The
    ''' comando argument must already be a valid, escaped query fragment.
    ''' </summary>
    Public Function callbox_request(comando As String) As String
        Try
            ' sip_server is inserted as the host, so it may carry a port but must not carry a
            ' scheme.
            Dim req As String = "http://" & My.Settings.sip_server & "/webservice/index_sp.php?" & comando

            ' TotalMilliseconds is a Double; assigning it to Long rounds it to the nearest whole
            ' millisecond.
            Dim miliSegundos As Long = (DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds
            Dim uncache As String = miliSegundos.ToString & "-" & My.Settings.sip_username

            ' The uncache value is the millisecond timestamp plus the username, which makes every
            ' URL unique so that intermediate caches cannot return an earlier reply.
            req = req & "&uncache=" & uncache

            Dim WC As New WebClient
            WC.Encoding = System.Text.Encoding.UTF8
            WC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
            System.Net.ServicePointManager.Expect100Continue = True
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            Dim res As String = WC.DownloadString(req)
            Dim log As String = WC.ResponseHeaders.ToString

            ' Callers such as autentica_usuario rely on these two exact marker strings to tell
            ' failures apart from real replies.
            If res.Trim = "" Then res = "ERRO_EMPTY"

            Return res

        Catch ex As Exception
            ' The one-second pause before returning the marker paces retry loops such as the one
            ' in autentica_usuario.
            Threading.Thread.Sleep(1000)
            Return "ERRO_EXEPTION"
        End Try
    End Function

    ''' <summary>
    ''' Logs only when the log form is enabled and level is at most app_debug_level. For example,
    ''' with app_debug_level 2, levels 0, 1 and 2 are written and 3 and 4 are dropped; with the
    ''' default of 0, only VERBOSE passes. A level outside 0 to 4 gets the timestamp but no tag.
    ''' </summary>
    Public Sub add_sip_log(ByRef txt As String, level As Integer)

        If frm_softphone.show_log_form Then
            ' This early exit also skips the status-label update at the end. With the log form
            ' enabled, a filtered message therefore does not reach lbl_message, while with the
            ' form disabled every message does.
            If app_debug_level < level Then Exit Sub

            Dim datalocal As String = Now.ToString("dd-MM HH:mm:ss")
            Dim label_log As String = ""
            If level = 0 Then
                label_log = "[VERBOSE] " & txt
            ElseIf level = 1 Then
                label_log = "[INFO] " & txt
            ElseIf level = 2 Then
                label_log = "[WARNING] " & txt
            ElseIf level = 3 Then
                label_log = "[ERRO] " & txt
            ElseIf level = 4 Then
                label_log = "[DEBUG] " & txt
            End If

            label_log = "[" & datalocal & "] " & label_log

            Console.WriteLine(label_log)

            ' Caps the list at 1000 entries: when it already holds 1000, the oldest entry is
            ' removed before the new one is added, so the count stays at 1000.
            If frm_sip_log.lst_sip_log.Items.Count >= 1000 Then
                frm_sip_log.lst_sip_log.Items.RemoveAt(0)
            End If
            frm_sip_log.lst_sip_log.Items.Add(label_log)
            ' Setting a ListBox's Text selects the first item with matching text, which is
            ' normally the line just added. An identical earlier line from the same second would
            ' be selected instead.
            frm_sip_log.lst_sip_log.Text = label_log

        End If
        ' Runs for every message not filtered above, so the main window's label always shows the
        ' latest message without timestamp or tag.
        frm_softphone.lbl_message.Text = txt
    End Sub

    ''' <summary>
    ''' Uses the same level filter, tags and 1000-entry cap as add_sip_log, but writes nothing to
    ''' the console and never touches the status label.
    ''' </summary>
    Public Sub add_debug_log(ByRef txt As String, level As Integer)
        If frm_softphone.show_log_form Then

            If app_debug_level < level Then Exit Sub

            Dim datalocal As String = Now.ToString("dd-MM HH:mm:ss")
            Dim label_log As String = ""
            If level = 0 Then
                label_log = "[VERBOSE] " & txt
            ElseIf level = 1 Then
                label_log = "[INFO] " & txt
            ElseIf level = 2 Then
                label_log = "[WARNING] " & txt
            ElseIf level = 3 Then
                label_log = "[ERRO] " & txt
            ElseIf level = 4 Then
                label_log = "[DEBUG] " & txt
            End If

            label_log = "[" & datalocal & "] " & label_log


            If frm_sip_log.lst_sip_log.Items.Count >= 1000 Then
                frm_sip_log.lst_sip_log.Items.RemoveAt(0)
            End If
            frm_sip_log.lst_sip_log.Items.Add(label_log)
            frm_sip_log.lst_sip_log.Text = label_log

        End If
    End Sub

    ''' <summary>
    ''' Mensagem para o log de um código de retorno do SDK SIP (0 é sucesso, os erros são negativos).
    ''' </summary>
    Public Function display_error_message(code As Integer) As String
        Select Case code
            Case 0
                Return "Operação realizada."
            Case Else
                ' Every non-zero code gets the same generic text with the number appended, for
                ' example -5 gives "Falha na operação do SIP (código -5).".
                Return "Falha na operação do SIP (código " & code.ToString & ")."
        End Select
    End Function

    ''' <summary>
    ''' Clears only the visible list; the console and the daily exception files are unaffected.
    ''' </summary>
    Public Sub clean_sip_log()
        frm_sip_log.lst_sip_log.Items.Clear()
    End Sub

    ''' <summary>
    ''' The returned array includes the current process, and UBound is its length minus one. One
    ''' running copy gives 0 and False, two copies give 1 and True. Matching is by process name
    ''' only, so any other program with the same executable name also counts.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function getAppDataFolder() As String
        Try
            ' Unlike the other folder helpers, this one builds a "record" folder under the
            ' executable's own directory instead of under the user's AppData.
            Dim appDataFolder As String = Application.StartupPath
            appDataFolder &= "\record"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            Return appDataFolder
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The four AppData helpers follow the same pattern: build a folder under %AppData%\softphone,
    ''' create it along with the missing parents, and return it. On any error they log through
    ''' writeExeption and return "", so callers must handle an empty path.
    ''' </summary>
    Public Function getUpdateFolder() As String
        Try
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            appDataFolder &= "\softphone\update"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            Return appDataFolder
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The AppData "record" folder returned here is separate from the startup-folder "record"
    ''' folder built by getAppDataFolder.
    ''' </summary>
    Public Function getSystemAppDataFolder() As String
        Try
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            appDataFolder &= "\softphone\record"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            Return appDataFolder
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' This is the log subfolder, which is separate from the exeptions folder used by
    ''' writeExeption.
    ''' </summary>
    Public Function get_log_path() As String
        Try

            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            appDataFolder &= "\softphone\log"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            Return appDataFolder
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' A non-blank record_screen_path setting is returned as typed, without checking or creating
    ''' it. Only the default %AppData%\softphone\video folder is created here, so a configured path
    ''' may not exist yet; create_record_path can be used to create it.
    ''' </summary>
    Public Function get_video_record_path() As String
        Try
            If My.Settings.record_screen_path.Trim <> "" Then
                Return My.Settings.record_screen_path
            Else
                Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                appDataFolder &= "\softphone\video"
                If Not Directory.Exists(appDataFolder) Then
                    Directory.CreateDirectory(appDataFolder)
                End If
                Return appDataFolder
            End If
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    Public Function get_audio_record_path() As String
        Try
            ' Follows the same rule as the video path: a configured record_call_path wins and is
            ' not created, while the default audio folder is created on demand.
            If My.Settings.record_call_path.Trim <> "" Then
                Return My.Settings.record_call_path
            Else
                Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                appDataFolder &= "\softphone\audio"
                If Not Directory.Exists(appDataFolder) Then
                    Directory.CreateDirectory(appDataFolder)
                End If
                Return appDataFolder
            End If
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Applies the always-on-top flag to every listed form, updates the tray menu icon to match and
    ''' logs the change at VERBOSE level.
    ''' </summary>
    Public Sub aways_on_top(status As Boolean)
        frm_softphone.TopMost = status
        frm_settings.TopMost = status
        ' frm_popup_call is set to True whatever status is, so the call popup stays on top even
        ' when the option is off.
        frm_popup_call.TopMost = True
        frm_sip_log.TopMost = status
        frm_video.TopMost = status
        frm_transfer.TopMost = status
        frm_basic_settings.TopMost = status
        frm_confirmacao.TopMost = status
        frm_email_setting.TopMost = status
        frm_load_screen.TopMost = status
        frm_minimal_settings.TopMost = status
        frm_reset_settings.TopMost = status
        frm_msg_cbx.TopMost = status
        frm_audio_mode.TopMost = status
        frm_sobre.TopMost = status
        frm_mediaplayer.TopMost = status

        ' Both branches take their icon from hidden image holders on frm_softphone, so that form
        ' must have its images loaded before this runs.
        If status Then
            mod_systray.mnuontop.Image = frm_softphone.img_lib_menu_item_on.Image
            add_sip_log("Sobrepor ativado", 0)
        Else
            mod_systray.mnuontop.Image = frm_softphone.img_lib_menu_item_off.Image
            add_sip_log("Sobrepor desativado", 0)
        End If
    End Sub

    ''' <summary>
    ''' Unlike http_request, this function joins url and comando directly with no "?". The caller
    ''' must therefore include the "?" in one of them, and comando must already hold a query,
    ''' because the uncache value is appended with "&amp;".
    ''' </summary>
    Public Function http_requestC(url As String, comando As String) As String
        Try
            Dim miliSegundos As Long = (DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds
            Dim uncache As String = miliSegundos.ToString
            url &= comando
            url = "http://" & url & "&uncache=" & uncache

            Dim WC As New System.Net.WebClient
            WC.Encoding = System.Text.Encoding.UTF8
            ' The second encoding assignment replaces the first, so the body is decoded as
            ' ISO-8859-1 rather than UTF-8.
            WC.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")
            WC.Headers("User-Agent") = "Mozilla/4.0"
            Dim dados As String = WC.DownloadString(url)
            Dim log As String = WC.ResponseHeaders.ToString


            If dados.Trim = "" Then dados = "ERRO_EMPTY"

            Return dados

        Catch ex As Exception
            writeExeption(ex)
            Return "ERRO_EXEPTION"
        End Try
    End Function

    Public Function http_request(url As String, comando As String) As String
        Try
            Dim url_comando As String
            Dim miliSegundos As Long = (DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds
            Dim uncache As String = miliSegundos.ToString
            ' comando is inserted without escaping, which is why callers pass text from _u_encode,
            ' where the Base64 characters + and / are already replaced.
            url_comando = url & "?" & comando
            url_comando = "http://" & url_comando & "&uncache=" & uncache

            Dim dados As String = ""
            Dim request As HttpWebRequest
            Dim uri As New Uri(url_comando)
            request = HttpWebRequest.Create(uri)
            ' The body is read only when Content-Length is positive. A reply without that header,
            ' such as a chunked one reporting -1, is not read and ends up as "ERRO_EMPTY".
            If request.GetResponse().ContentLength > 0 Then
                Dim read As New StreamReader(request.GetResponse().GetResponseStream())
                dados = read.ReadToEnd()
                read.Close()
            End If
            If dados.Trim = "" Then dados = "ERRO_EMPTY"

            Return dados
        Catch ex As Exception
            writeExeption(ex)
            Return "ERRO_EXEPTION"
        End Try
    End Function

    ''' <summary>
    ''' Returns the MD5 of the input as 32 lowercase hex characters.
    ''' </summary>
    Public Function md5_encode(ByVal entrada As String) As String

        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytArray() As Byte
        Dim saida As String = String.Empty

        ' criptografando(md5) string de entrada
        bytArray = System.Text.Encoding.ASCII.GetBytes(entrada)
        ' The input was turned into bytes as ASCII, so any non-ASCII character was replaced by "?"
        ' before hashing. As a result, different accented strings can produce the same hash.
        bytArray = md5.ComputeHash(bytArray)

        ' montando a string hash
        For Each b As Byte In bytArray
            ' The "x2" format pads each byte to two hex digits, so byte 10 becomes "0a" and not
            ' "a".
            saida &= b.ToString("x2")
        Next

        Return saida

    End Function

    ''' <summary>
    ''' Encrypts ASCII text with Rijndael in CBC mode using a 256-bit block, which differs from
    ''' standard AES's 128-bit block, and zero padding. It returns Base64, or "" after logging on
    ''' failure. For example, a 40-byte input is padded to 64 bytes and yields 88 Base64 characters.
    ''' Only _a_decode with the same pass and vetor can reverse it.
    ''' </summary>
    Public Function _a_encode(input As String, pass As String, vetor As String) As String
        Dim aes As New System.Security.Cryptography.RijndaelManaged
        Dim enc As String = ""
        Try
            ' BlockSize must be set before IV: the IV setter checks the length against the current
            ' block size, and the default of 128 bits would reject a 32-byte IV.
            aes.BlockSize = 256
            aes.KeySize = 256
            aes.IV = System.Text.Encoding.UTF8.GetBytes(_b_decode(vetor))
            aes.Key = System.Text.Encoding.UTF8.GetBytes(_b_decode(pass))
            aes.Mode = CipherMode.CBC
            ' Zero padding fills the last block with zero bytes and leaves no length marker, which
            ' is why _a_decode has to remove trailing NULs itself.
            aes.Padding = PaddingMode.Zeros

            Dim cipher As ICryptoTransform = aes.CreateEncryptor()
            ' The plaintext is encoded as ASCII, so any character above 127 is encrypted as "?".
            Dim data() As Byte = Encoding.ASCII.GetBytes(input)
            ' The ciphertext is standard Base64, which can contain +, / and =; callers pass it
            ' through _u_encode before placing it in a URL.
            enc = Convert.ToBase64String(cipher.TransformFinalBlock(data, 0, data.Length))

            Return enc
        Catch ex As Exception
            writeExeption(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Reverses _a_encode. Input must be standard Base64 whose decoded length is a multiple of 32
    ''' bytes. Anything else, including the "ERRO_EMPTY" and "ERRO_EXEPTION" markers from
    ''' http_request (the "_" is not a Base64 character), throws and yields "" after logging.
    ''' </summary>
    Public Function _a_decode(input As String, pass As String, vetor As String) As String
        Dim aes As New System.Security.Cryptography.RijndaelManaged
        Dim utf8Decode As String = ""
        Try
            aes.BlockSize = 256
            aes.KeySize = 256
            ' The key and IV are derived exactly as in _a_encode; any difference produces
            ' unreadable text rather than an error, because zero padding has no check.
            aes.IV = System.Text.Encoding.UTF8.GetBytes(_b_decode(vetor))
            aes.Key = System.Text.Encoding.UTF8.GetBytes(_b_decode(pass))
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.Zeros

            Dim deCipher As ICryptoTransform = aes.CreateDecryptor()
            Dim de As Byte() = Convert.FromBase64String(input)
            ' The decrypted bytes are read as ASCII, so bytes above 127 become "?".
            utf8Decode = System.Text.Encoding.ASCII.GetString(deCipher.TransformFinalBlock(de, 0, de.Length))
            ' This strips the zero padding, but it also removes any NUL characters inside the
            ' original text.
            utf8Decode = utf8Decode.Replace(vbNullChar, "")
            Return utf8Decode
        Catch ex As Exception
            writeExeption(ex)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Encodes the text as UTF-8 while _b_decode reads bytes back as ASCII, so only ASCII text
    ''' survives a round trip. For example, "é" becomes the bytes C3 A9, which _b_decode returns as
    ''' "??". Declared without a return type, the function returns Object.
    ''' </summary>
    Public Function _b_encode(input As String)
        Try
            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(input)
            Dim base64Encoding As String = Convert.ToBase64String(data)
            Return base64Encoding
        Catch ex As Exception
            writeExeption(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Invalid Base64 is logged and returns "". The decoded bytes are read as ASCII, so each byte
    ''' above 127 becomes "?".
    ''' </summary>
    Public Function _b_decode(input As String)
        Try
            Dim data() As Byte = Convert.FromBase64String(input)
            Dim result As String = Encoding.ASCII.GetString(data)
            Return result
        Catch ex As Exception
            writeExeption(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes each character as its decimal Asc code, joined by _c_ssep, so "AB" becomes "65|66"
    ''' and an empty string stays "". Asc uses the system ANSI code page.
    ''' </summary>
    Public Function _c_encode(input As String)
        Try
            Dim ascii As String = ""
            For Each c As Char In input
                If ascii = "" Then
                    ' The first code is written without a leading separator, so the separator only
                    ' appears between codes and never at either end.
                    ascii = Asc(c).ToString
                Else
                    ascii &= _c_ssep & Asc(c).ToString
                End If
            Next
            Return ascii
        Catch ex As Exception
            writeExeption(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverses _c_encode, so "65|66" gives "AB". An empty input splits into a single empty item,
    ''' CInt then throws, and the function logs and returns "".
    ''' </summary>
    Public Function _c_decode(input As String)
        Try
            Dim ascii As String = ""
            Dim c As String() = input.Split(_c_ssep)
            Dim test As Integer
            For Each Item As String In c
                ' A non-numeric item, or a doubled separator that produces an empty item, aborts
                ' the whole decode through the Catch block rather than skipping that item.
                test = CInt(Item)
                ascii &= Chr(test)
            Next
            Return ascii
        Catch ex As Exception
            writeExeption(ex)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Swaps the two Base64 characters that clash with URLs: "a+b/c=" becomes "a-b_c=". The "="
    ''' padding is left unchanged.
    ''' </summary>
    Public Function _u_encode(input As String)
        input = input.Replace("+", "-")
        input = input.Replace("/", "_")
        Return input
    End Function

    Public Function getExeceptionLogFolder() As String
        Try
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            appDataFolder &= "\softphone\exeptions"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            Return appDataFolder
        Catch ex As Exception
            ' writeExeption asks for this folder, so the failure only goes to the event log.
            WindowsAPI.WriteEvent(ex.Message, EventLogEntryType.Error)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Records an exception in two places: first the Windows event log through
    ''' WindowsAPI.WriteEvent, then the day's text file in the exeptions folder. Failures while
    ''' writing the file are swallowed, so logging itself never throws from that part.
    ''' </summary>
    Public Sub writeExeption(ExLog As Exception)
        Dim errorMessage As String = ExLog.Message.ToString()
        Dim currentMethod As String = (New StackTrace(ExLog)).GetFrame(0).GetMethod()?.Name
        Dim folder As String = getExeceptionLogFolder()
        Dim data As DateTime = DateAndTime.Now
        Dim errorString As String = " ----------------------------------- " & vbNewLine &
                "[" & data.ToString("yyyy/MM/dd HH:mm:ss") & "] " & ExLog.Message.ToString() & " ------------ " & vbNewLine &
                ExLog.StackTrace.ToString()

        ' The event-log entry is written first, so it is kept even when the folder or file cannot
        ' be used.
        WindowsAPI.WriteEvent(errorString, EventLogEntryType.Error)
        Try
            Dim dataArquivo As String = data.ToString("yyyy-MM-dd")
            ' The date in the file name starts a new file each calendar day, for example
            ' softhpone-2024-03-05.txt, and later exceptions on the same day are appended to it.
            Dim path As String = folder & "/softhpone-" & dataArquivo & ".txt"
            If Not File.Exists(path) Then
                Using sw As StreamWriter = File.CreateText(path)
                    sw.WriteLine(errorString)
                End Using
            Else
                Using sw As StreamWriter = File.AppendText(path)
                    sw.WriteLine(errorString)
                End Using
            End If
        Catch exEx As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failing statement be skipped. A WMI property that is null
    ''' makes ToString throw, so only that line is left out of the report and the loop continues
    ''' with the next line. If the query itself fails, the result is "".
    ''' </summary>
    Public Function get_disk_drive()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive ")
        Dim info As ManagementObject

        For Each info In searcher.Get
            result &= "--------" & vbCrLf
            result &= "Caption: " & info("Caption").ToString() & vbCrLf
            result &= "Description: " & info("Description").ToString() & vbCrLf
            result &= "DeviceID: " & info("DeviceID").ToString() & vbCrLf
            result &= "FirmwareRevision: " & info("FirmwareRevision").ToString() & vbCrLf
            result &= "Index: " & info("Index").ToString() & vbCrLf
            result &= "InterfaceType: " & info("InterfaceType").ToString() & vbCrLf
            result &= "Manufacturer: " & info("Manufacturer").ToString() & vbCrLf
            result &= "Model: " & info("Model").ToString() & vbCrLf
            result &= "Name: " & info("Name").ToString() & vbCrLf
            result &= "Partitions: " & info("Partitions").ToString() & vbCrLf
            result &= "PNPDeviceID: " & info("PNPDeviceID").ToString() & vbCrLf
            result &= "SerialNumber: " & info("SerialNumber").ToString() & vbCrLf
            result &= "Signature: " & info("Signature").ToString() & vbCrLf
            result &= "Status: " & info("Status").ToString() & vbCrLf
            result &= "StatusInfo: " & info("StatusInfo").ToString() & vbCrLf
        Next

        Return result
    End Function

    Public Function get_disk_serial()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive ")
        Dim info As ManagementObject

        For Each info In searcher.Get
            ' The value is overwritten for each disk, so the serial of the last disk WMI lists is
            ' returned. If that disk's serial is null, the failing assignment is skipped and the
            ' previous disk's serial remains.
            result = (info("SerialNumber").ToString())
        Next


        Return result
    End Function


    Public Function get_computer_drive_usagem()
        On Error Resume Next
        Dim driveData As IO.DriveInfo() = IO.DriveInfo.GetDrives()
        Dim result As String = ""
        For Each drive As IO.DriveInfo In driveData
            result &= "Drive " & drive.Name & vbCrLf
            ' CStr on an enum produces its numeric value, so a fixed disk is shown as "3" rather
            ' than as its name.
            result &= "  Drive type: " & CStr(drive.DriveType) & vbCrLf
            ' Volume and size properties throw on drives that are not ready, such as an empty
            ' optical drive, so they are read only after this check.
            If drive.IsReady Then
                result &= "  Volume label: " & drive.VolumeLabel & vbCrLf
                result &= "  File system: " & drive.DriveFormat & vbCrLf
                ' Byte counts are divided by 1024 three times and shown with two decimals, so
                ' 536870912000 bytes appears as 500.00GB. The digit grouping follows the current
                ' culture.
                result &= "  Available space to current user:  " & FormatNumber(drive.AvailableFreeSpace / 1024 / 1024 / 1024, 2) & "GB" & vbCrLf
                result &= "  Total available space:            " & FormatNumber(drive.TotalFreeSpace / 1024 / 1024 / 1024, 2) & "GB" & vbCrLf
                result &= "  Total size of drive:              " & FormatNumber(drive.TotalSize / 1024 / 1024 / 1024, 2) & "GB" & vbCrLf
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Each value starts with a line break, so the text begins with an empty line.
    ''' </summary>
    Public Function get_user_data()
        On Error Resume Next
        Dim result As String = ""

        result &= vbCrLf & "UserName " & Environment.UserName
        result &= vbCrLf & "UserDomainName " & Environment.UserDomainName
        result &= vbCrLf & "MachineName " & Environment.MachineName

        Return result
    End Function


    Public Function get_os_data()
        On Error Resume Next
        Dim result As String = ""

        ' Two lines are labeled OSVersion: this one comes from Environment and the last one from
        ' My.Computer.Info.
        result &= vbCrLf & "OSVersion " & Environment.OSVersion.ToString()
        result &= vbCrLf & "OSFullName " & My.Computer.Info.OSFullName
        result &= vbCrLf & "OSPlatform " & My.Computer.Info.OSPlatform
        result &= vbCrLf & "OSVersion " & My.Computer.Info.OSVersion

        Return result
    End Function

    ''' <summary>
    ''' Unlike its neighbors, this function has no On Error Resume Next, so any exception reaches
    ''' the caller.
    ''' </summary>
    Public Function get_memory_data()
        Dim result As String = ""

        result &= vbCrLf & "TotalPhysicalMemory " & FormatNumber(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024 / 1024, 2) & "GB"
        result &= vbCrLf & "TotalVirtualMemory " & FormatNumber(My.Computer.Info.TotalVirtualMemory / 1024 / 1024 / 1024, 2) & "GB"
        result &= vbCrLf & "AvailablePhysicalMemory " & FormatNumber(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024 / 1024, 2) & "GB"
        result &= vbCrLf & "AvailableVirtualMemory " & FormatNumber(My.Computer.Info.AvailableVirtualMemory / 1024 / 1024 / 1024, 2) & "GB"

        Return result
    End Function


    Public Function get_network_details()
        On Error Resume Next
        Dim result As String = ""
        ' The query is limited to adapters with IP enabled. The address, gateway and subnet
        ' properties are arrays, so each entry gets its own line.
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("Select * From Win32_NetworkAdapterConfiguration Where IPEnabled = True")
        Dim info As ManagementObject
        For Each info In searcher.Get
            result &= "--------" & vbCrLf
            result &= "Caption: " & info("Caption").ToString() & vbCrLf
            result &= "Description: " & info("Description").ToString() & vbCrLf
            result &= "DHCPEnabled: " & info("DHCPEnabled").ToString() & vbCrLf
            result &= "DHCPServer: " & info("DHCPServer").ToString() & vbCrLf
            result &= "DNSDomain: " & info("DNSDomain").ToString() & vbCrLf
            result &= "DNSHostName: " & info("DNSHostName").ToString() & vbCrLf
            result &= "MACAddress: " & info("MACAddress").ToString() & vbCrLf
            Dim item1 As String
            For Each item1 In info("IPAddress")
                result &= "IPAddress:" & item1 & vbCrLf
            Next
            For Each item1 In info("DefaultIPGateway")
                result &= "DefaultIPGateway:" & item1 & vbCrLf
            Next
            For Each item1 In info("IPSubnet")
                result &= "IPSubnet:" & item1 & vbCrLf
            Next

        Next

        Return result
    End Function

    Friend Function get_mac_address() As String
        On Error Resume Next
        Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        Dim MACAddress As String = String.Empty
        For Each mo As ManagementObject In moc
            If (MACAddress.Equals(String.Empty)) Then
                ' Only the first IP-enabled adapter in WMI order supplies the address; later
                ' adapters are still visited and disposed. If there is none, "" is returned.
                If CBool(mo("IPEnabled")) Then
                    MACAddress = mo("MacAddress").ToString()
                End If
            End If
            mo.Dispose()
        Next

        Return MACAddress
    End Function

    Public Function get_mb_details()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
        Dim info As ManagementObject
        For Each info In searcher.Get
            result &= "--------" & vbCrLf
            result &= "Caption: " & info("Caption").ToString() & vbCrLf
            result &= "Manufacturer: " & info("Manufacturer").ToString() & vbCrLf
            result &= "Model: " & info("Model").ToString() & vbCrLf
            result &= "Name: " & info("Name").ToString() & vbCrLf
            result &= "SerialNumber: " & info("SerialNumber").ToString() & vbCrLf
            result &= "Status: " & info("Status").ToString() & vbCrLf
            result &= "Version: " & info("Version").ToString() & vbCrLf
            result &= "Width: " & info("Width").ToString() & vbCrLf
        Next


        Return result
    End Function

    Public Function get_mb_serial()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_BaseBoard")
        Dim info As ManagementObject

        ' As with the disk serial, the last board WMI lists wins. The result is used as the push
        ' device id and as mb_id.
        For Each info In searcher.Get
            result = info("SerialNumber").ToString()
        Next
        Return result
    End Function

    Public Function get_processors_details()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim info As ManagementObject

        For Each info In searcher.Get
            result &= "--------" & vbCrLf
            result &= "DeviceID: " & info("DeviceID").ToString() & vbCrLf
            result &= "AddressWidth: " & info("AddressWidth").ToString() & vbCrLf
            result &= "Caption: " & info("Caption").ToString() & vbCrLf
            result &= "CurrentClockSpeed: " & info("CurrentClockSpeed").ToString() & vbCrLf
            result &= "CurrentVoltage: " & info("CurrentVoltage").ToString() & vbCrLf
            result &= "Description: " & info("Description").ToString() & vbCrLf
            result &= "L2CacheSize: " & info("L2CacheSize").ToString() & vbCrLf
            result &= "Manufacturer: " & info("Manufacturer").ToString() & vbCrLf
            result &= "Name: " & info("Name").ToString() & vbCrLf
            result &= "ProcessorId: " & info("ProcessorId").ToString() & vbCrLf
            result &= "Status: " & info("Status").ToString() & vbCrLf
        Next


        Return result
    End Function

    Public Function get_processors_id()
        On Error Resume Next
        Dim result As String = ""
        Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
        Dim info As ManagementObject

        For Each info In searcher.Get
            ' The CR LF is appended to the stored value, so cp_id ends with a line break. Servers
            ' must echo it back exactly for the reply checks below to match.
            result = info("ProcessorId").ToString() & vbCrLf
        Next


        Return result
    End Function


    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '-----------------REQUEST DATA-------------------------------------------------
    Public Function get_request_data_sf()
        ' Each identifier is read at most once per process, unless it came back empty, because WMI
        ' queries are slow.
        If cp_id = "" Then cp_id = get_processors_id()
        If mc_id = "" Then mc_id = get_mac_address()
        If hd_id = "" Then hd_id = get_disk_serial()
        If mb_id = "" Then mb_id = get_mb_serial()

        Dim miliSegundos As Long = (DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds
        ' Produces six fields: the __a_k_s value, processor id, board serial, disk serial, MAC and
        ' the current Unix time in milliseconds, joined by "[#__#]". The timestamp changes on
        ' every call, so two requests never encrypt to the same text.
        Dim result As String = __a_k_s & _r_ssep & cp_id & _r_ssep & mb_id & _r_ssep & hd_id & _r_ssep & mc_id & _r_ssep & miliSegundos.ToString

        Return result
    End Function

    Public Function test_request_data_sfcbx(url As String) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Encrypts the identity string, sends it to the address hidden in _a_k_u and decrypts the
    ''' reply. It returns True only when the reply's first field equals cp_id; any exception is
    ''' logged and returns False.
    ''' </summary>
    Public Function test_request_data_sf() As Boolean

        Try
            Dim dados As String
            Dim request As String = get_request_data_sf()

            ' "data=" is followed by the ciphertext with + and / replaced, because http_request
            ' does not escape it.
            dados = "data=" & _u_encode(_a_encode(request, _a_k, _a_iK))
            Dim resdec As String = http_request(_a_decode(_b_decode(_a_k_u), _a_k, _a_iK), dados)
            ' The reply is decoded as standard Base64, so the server must answer in that alphabet
            ' and not in the altered one used for the request. Error markers from http_request
            ' fail to decode and become "".
            Dim resUft As String = _a_decode(resdec, _a_k, _a_iK)

            Dim res() As String = resUft.Split(_r_ssep)

            ' An empty or undecodable reply splits into one empty field, which matches only when
            ' cp_id is itself empty.
            If res(0) = cp_id Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            writeExeption(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends _input as an extra leading field in front of the identity string and reads the
    ''' '#'-separated reply. Field 0 must equal cp_id, field 2 is a flag and field 3 is the message
    ''' shown on the e-mail form. A reply with fewer than four fields throws inside the Try and
    ''' shows the generic failure text.
    ''' </summary>
    Public Function email_setup_sf(_input As String)
        Try

            ' The resulting order is _input, then the six identity fields, all joined by "[#__#]".
            Dim request As String = _input & _r_ssep & get_request_data_sf()

            Dim dados As String
            dados = "data=" & _u_encode(_a_encode(request, _a_k, _a_iK))
            Dim resdec As String = http_request(_a_decode(_b_decode(_a_k_re), _a_k, _a_iK), dados)
            Dim resUft As String = _a_decode(resdec, _a_k, _a_iK)

            Dim res() As String = resUft.Split(_rRsep)

            If res(0) = cp_id Then
                Dim _mgs As String = res(2)
                Dim _mgs_d As String = res(3)

                frm_email_setting.lbl_mensagem.Text = res(3)
                ' Only the flag value "1" brings the code-entry panel to the front and enables the
                ' next button; any other value just shows the message.
                If res(2) = "1" Then
                    frm_email_setting.pnl_codigo.BringToFront()
                    frm_email_setting.cmd_msg_proximo.Enabled = True
                End If

                Return True
            Else
                frm_email_setting.lbl_mensagem.Text = "E-mail não localizado"
                Return False
            End If

        Catch ex As Exception
            frm_email_setting.lbl_mensagem.Text = "Não foi possivel processar sua solicitação"
            writeExeption(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends _input and __input in front of the identity string. On a matching reply it stores the
    ''' SIP account from the reply: field 2 as username and auth name, field 3 as password, field 4
    ''' as display name. The server comes from decrypting __a_k_s, and port 5060 over UDP is always
    ''' used.
    ''' </summary>
    Public Function email_setup_sf_code(_input As String, __input As String)
        Try

            Dim request As String = _input & _r_ssep & __input & _r_ssep & get_request_data_sf()

            Dim dados As String
            dados = "data=" & _u_encode(_a_encode(request, _a_k, _a_iK))
            Dim resdec As String = http_request(_a_decode(_b_decode(_a_k_rc), _a_k, _a_iK), dados)
            Dim resUft As String = _a_decode(resdec, _a_k, _a_iK)

            ' The split is on '#' alone, so none of the reply fields, including the password, can
            ' contain that character.
            Dim res() As String = resUft.Split(_rRsep)

            If res(0) = cp_id Then
                ' If the reply has fewer than five fields, reading field 4 throws after port and
                ' transport have already changed in memory. Save is then never reached, so those
                ' two changes are not persisted but remain in effect for the session.
                My.Settings.sip_port = 5060
                My.Settings.sip_transport_type = "UDP"
                My.Settings.sip_display_name = res(4)
                My.Settings.sip_server = _a_decode(_b_decode(__a_k_s), _a_k, _a_iK)
                My.Settings.sip_username = res(2)
                My.Settings.sip_auth_name = res(2)
                My.Settings.sip_password = res(3)
                My.Settings.Save()

                frm_email_setting.lbl_mensagem_final.Text = "Pronto. Seu ramal já está configurado"
                frm_email_setting.cmd_msg_final_voltar.Visible = False
                frm_email_setting.cmd_finalizar.Enabled = True

                ' The main window is shown hidden, moved to the e-mail form's position and only
                ' then made visible, after which the e-mail form is hidden.
                frm_softphone.Visible = False
                frm_softphone.Show()
                frm_softphone.Left = frm_email_setting.Location.X
                frm_softphone.Top = frm_email_setting.Location.Y
                frm_softphone.Visible = True
                frm_email_setting.Hide()
                Return True
            Else
                frm_email_setting.lbl_mensagem_final.Text = "Código inválido"
                Return False
            End If

        Catch ex As Exception
            frm_email_setting.lbl_mensagem_final.Text = "Não foi possivel processar sua solicitação"
            writeExeption(ex)
            Return False
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '------HISTORICO DE CHAMADA------------------------------------------------------
    Public Sub add_call_history(sentido As String, nome As String, numero As String)
        ' In a custom .NET format, "/" is the culture's date separator, so the stored text follows
        ' regional settings.
        Dim datalocal As String = Now.ToString("dd/MM HH:mm")

        ' The agenda lookup evidently returns the number unchanged when no contact matches. Any
        ' different value replaces the name passed in.
        Dim n As String = frm_softphone.pega_nome_agenda(numero)
        If n <> numero Then
            nome = n
        End If

        ' The redial number is updated and saved before the database insert, so it changes even if
        ' the insert fails.
        frm_softphone.redial_history = numero
        My.Settings.redial_history = numero
        My.Settings.Save()

        ' inicialize runs outside the Try, so its exceptions reach the caller, while insert errors
        ' are only logged.
        Dim db As New cls_local_data
        db.inicialize()
        Try
            db.insereHistorico(sentido, nome, numero, datalocal)
        Catch ex As Exception
            writeExeption(ex)
        End Try
        db = Nothing
    End Sub

    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '-----RECORD -------------------------------------------------------------------
    Public Sub create_record_path(pasta As String)
        ' Any failure to create the folder is ignored without logging, so callers must check for
        ' the folder's existence themselves.
        Try

            If Not Directory.Exists(pasta) Then
                Directory.CreateDirectory(pasta)
            End If
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    '--------------------------------------------------------------------------------
    '-------CTI------------------------------------------------------------------
    Public Sub open_cti_url(acao As String)


        ' Fires a configured CTI URL for a call event, but only if CTI is on globally and for that
        ' action. Unknown action names and blank templates do nothing. Placeholders are filled
        ' from the current line's session and the settings.
        If My.Settings.cti_softphone = False Then
            Exit Sub
        End If

        Dim comando As String = ""
        Select Case acao
            Case "atender"
                If Not My.Settings.cti_atender Then Exit Sub
                comando = My.Settings.cti_url_atender
            Case "efetuar"
                If Not My.Settings.cti_efetuar Then Exit Sub
                comando = My.Settings.cti_url_efetuar
            Case "receber"
                If Not My.Settings.cti_receber Then Exit Sub
                comando = My.Settings.cti_url_receber
            Case "desligar"
                If Not My.Settings.cti_desligar Then Exit Sub
                comando = My.Settings.cti_url_desligar
            Case "perder"
                If Not My.Settings.cti_perdida Then Exit Sub
                comando = My.Settings.cti_url_perdida
            Case Else
                Exit Sub
        End Select

        If comando.Trim = "" Then Exit Sub

        ' Field values are read by position from the current line's session array; fields 1, 2, 3,
        ' 5, 11 and 12 are used below.
        Dim cnum() As String = frm_softphone._CallSessions(frm_softphone._CurrentlyLine).wn_get_session

        Dim cnum_formatado As String = ""
        Dim cti_id As String = frm_softphone._CallSessions(frm_softphone._CurrentlyLine).wn_get_cti_id
        Dim cti_agent_id As String = frm_softphone._CallSessions(frm_softphone._CurrentlyLine).wn_get_cti_agent_id

        ' A number is filled in only when field 11 or 12 reads "True"; otherwise [numero] is
        ' replaced with an empty string. Errors while formatting are ignored and also leave it
        ' empty.
        If cnum(11) = "True" Or cnum(12) = "True" Then
            Try


                If cnum(5) = "outgoing" Then
                    cnum_formatado = cnum(3)
                Else
                    cnum_formatado = frm_softphone.clean_caller_id(cnum(1), cnum(2))
                    ' When field 2 is not blank, the first result is dropped whenever it differs
                    ' from the one computed with an empty second argument. In every case, the
                    ' outcome therefore equals clean_caller_id(field 1, "").
                    If cnum(2).Trim <> "" Then
                        Dim _cnum_formatado2 As String = frm_softphone.clean_caller_id(cnum(1), "")
                        If _cnum_formatado2 <> cnum_formatado Then
                            cnum_formatado = _cnum_formatado2
                        End If
                    End If
                End If


            Catch ex As Exception

            End Try

        End If

        ' Placeholders are replaced literally and without URL escaping. For example, a template
        ' ending in "tel=[numero]" with number 1133334444 becomes "tel=1133334444".
        comando = comando.Replace("[numero]", cnum_formatado)
        comando = comando.Replace("[ramal]", My.Settings.sip_username)
        comando = comando.Replace("[cti_id]", cti_id)
        comando = comando.Replace("[agent_id]", cti_agent_id)

        ' In Background mode the URL is fetched silently, the reply is discarded and errors are
        ' ignored. Every other mode hands the string to the shell so its default handler opens it.
        If My.Settings.cti_tipo = "Background" Then
            Try
                Dim wc As New WebClient
                wc.Encoding = System.Text.Encoding.UTF8
                wc.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
                System.Net.ServicePointManager.Expect100Continue = True
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim ret As String = wc.DownloadString(comando)

            Catch ex As Exception

            End Try
        Else
            Dim info As New ProcessStartInfo(comando)
            Try
                Process.Start(info)
            Catch
                ' If the shell cannot open the string, it is passed as an argument to Internet
                ' Explorer; a failure there is not caught.
                Process.Start("iexplore.exe", info.FileName)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Asks the PBX for the extension's permissions, over HTTPS first and then HTTP. It can only
    ''' disable controls: DND, call-forward and transfer are switched off when the matching field is
    ''' "false" and are never switched back on here.
    ''' </summary>
    Public Sub sf_checa_permissoes_ramal()

        If My.Settings.permissoes_ramal_callbox = False Then Exit Sub

        Dim result As String = httpRequestPermissoes("https")

        If result = "false" Then
            ' The helper returns the text "false" for both a blank body and an exception, and that
            ' is what triggers the fallback to plain HTTP.
            result = httpRequestPermissoes("http")
        End If

        If result = "false" Then Exit Sub

        Dim jsonString As String = result
        Dim objectJson As New Newtonsoft.Json.Linq.JObject
        Dim status As String = ""
        Dim habilita_desabilita_dnd As String = ""
        Dim habilita_transfer As String = ""
        Dim habilita_follow As String = ""
        Try
            ' A JSON object becomes a JObject. A top-level array or any other shape fails the
            ' assignment and is caught here.
            objectJson = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(jsonString)

            ' status is compared as text, so both the number 200 and the string "200" match. A
            ' missing status makes SelectToken return Nothing, ToString then throws, and the Catch
            ' handles it.
            status = objectJson.SelectToken("status").ToString
        Catch ex As Exception
            writeExeption(ex)
            Exit Sub
        End Try

        If status <> "200" Then
            Exit Sub
        End If
        Dim dados As Newtonsoft.Json.Linq.JToken
        Try
            ' SelectToken returns Nothing for a missing "dados" instead of throwing. Each of the
            ' three reads below would then fail and be logged separately.
            dados = objectJson.SelectToken("dados")
        Catch ex As Exception
            writeExeption(ex)
            Exit Sub
        End Try

        Try
            ' A JSON boolean false prints as "False", so lowercasing is what lets it match
            ' "false". A missing key is logged and leaves that permission untouched.
            habilita_desabilita_dnd = dados.Item("dnd").ToString
            habilita_desabilita_dnd = habilita_desabilita_dnd.ToLower
        Catch ex As Exception
            writeExeption(ex)
        End Try

        Try
            habilita_transfer = dados.Item("transfer").ToString
            habilita_transfer = habilita_transfer.ToLower
        Catch ex As Exception
            writeExeption(ex)
        End Try

        Try
            habilita_follow = dados.Item("follow").ToString
            habilita_follow = habilita_follow.ToLower
        Catch ex As Exception
            writeExeption(ex)
        End Try

        ' Only the exact value "false" disables a control; true, missing or any other value leaves
        ' the current state unchanged.
        If habilita_follow = "false" Then
            mod_systray.mnucwf.Enabled = False
        End If

        If habilita_desabilita_dnd = "false" Then
            mod_systray.mnudnd.Enabled = False
        End If

        If habilita_transfer = "false" Then
            frm_softphone.btn_Transfer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the permissions URL with the raw username as the data parameter and returns the body.
    ''' A blank body or any exception returns "false", so a body that is literally "false" is
    ''' treated the same way.
    ''' </summary>
    Private Function httpRequestPermissoes(protocol As String) As String
        Dim sipServer As String = My.Settings.sip_server
        Dim sipUsername As String = My.Settings.sip_username
        Dim url As String = ""
        url = protocol & "://" & sipServer & "/" & "webservice/index_sp.php?comando=PermissoesRamal&data=" & sipUsername

        url = url.Trim
        Try
            Dim WC As New WebClient
            WC.Encoding = System.Text.Encoding.UTF8
            WC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
            System.Net.ServicePointManager.Expect100Continue = True
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12


            Dim rawjson As String = WC.DownloadString(url)
            If rawjson.Trim = "" Then
                Return "false"
            Else
                Return rawjson
            End If
        Catch ex As Exception
            writeExeption(ex)
            Return "false"
        End Try

    End Function

End Module
