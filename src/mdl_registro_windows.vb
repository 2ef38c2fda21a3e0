' Registers the program with Windows under the current user's registry hive. setStartup adds or
' removes a Run-key value so Windows launches the program at logon. The value is named by the
' trimmed product name and holds the executable path. registraComandoLocal makes a URL scheme open
' the executable with the clicked link as its argument. Both functions report success as True and
' turn any exception into False.
Imports Microsoft.Win32
Imports System.Reflection


Module mdl_registro_windows
    Public Function setStartup(status As Boolean) As Boolean
        If status = True Then
            Try
                Dim winLogon As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                winLogon.SetValue(Trim(Application.ProductName), Application.ExecutablePath)
                winLogon.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                Using winLogon As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    ' DeleteValue throws when the value is absent, so turning startup off when it
                    ' was never on returns False. The name must match the one written in the True
                    ' branch.
                    winLogon.DeleteValue(Trim(Application.ProductName))
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function
    Public Function pegaVersaoDotNet()
        Return False
    End Function
    Public Function registraComandoLocal(tipo As String, url As String)
        If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
        End If

        Dim base_url As String = "SOFTWARE\Classes\" & tipo
        Dim testeExiste As RegistryKey = Registry.CurrentUser.OpenSubKey(base_url, True)
        ' Creates the scheme key when it is missing, so the writable open below finds it; for tipo
        ' "sip" the key is SOFTWARE\Classes\sip.
        If testeExiste Is Nothing Then
            Registry.CurrentUser.CreateSubKey(base_url).Close()
        Else
            testeExiste.Close()
        End If


        Dim registro As RegistryKey
        Try
            registro = Registry.CurrentUser.OpenSubKey(base_url, True)
            registro.SetValue("", "URL:" & url)
            registro.SetValue("URL Protocol", "")

            Dim reg_defaulticon As RegistryKey = registro.CreateSubKey("DefaultIcon")
            ' The ",1" suffix picks the icon at index 1 inside the executable.
            reg_defaulticon.SetValue("", Application.ExecutablePath & ",1")
            reg_defaulticon.Close()

            Dim reg_command As RegistryKey = registro.CreateSubKey("shell\open\command")
            ' Quoting both parts keeps a path with spaces, and the full link, each as one
            ' command-line argument.
            reg_command.SetValue("", """" & Application.ExecutablePath & """ ""%1""")
            reg_command.Close()
            registro.Close()
            Return True

        Catch ex As Exception
            Return False
        End Try


    End Function
End Module
