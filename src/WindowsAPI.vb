''' <summary>
''' Registro de eventos do sistema (no Windows, o Visualizador de Eventos).
''' </summary>
Public Class WindowsAPI

    ''' <summary>
    ''' Grava a mensagem no log de eventos com o nome do programa como origem. Nunca lança erro:
    ''' writeExeption chama fora do seu Try (origem não registrada, sem permissão, log cheio).
    ''' </summary>
    Public Shared Sub WriteEvent(message As String, type As EventLogEntryType)
        Try
            EventLog.WriteEntry(Application.ProductName, message, type)
        Catch ex As Exception
        End Try
    End Sub

End Class
