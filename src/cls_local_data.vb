Imports System.Data.SQLite
Imports System.IO

''' <summary>
''' Contatos e historico de chamadas num arquivo SQLite em %APPDATA%\softphone\data.
''' As listas sao FlowLayoutPanels: os cartoes aparecem na ordem em que as linhas sao devolvidas.
''' </summary>
Public Class cls_local_data

    ''' <summary>
    ''' Empty until inicialize sets it. executa and consulta build every connection string from this
    ''' path, so inicialize must run before any other call.
    ''' </summary>
    Dim caminho_banco As String = ""

    ''' <summary>
    ''' Errors are passed to writeExeption and not rethrown. pega_nome_agenda builds a fresh
    ''' instance and calls this before each lookup, which is harmless because the folder and tables
    ''' are created only when missing.
    ''' </summary>
    Public Sub inicialize()
        Try
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            appDataFolder &= "\softphone\data"
            If Not Directory.Exists(appDataFolder) Then
                Directory.CreateDirectory(appDataFolder)
            End If
            caminho_banco = appDataFolder & "\local_data.db"
            executa("CREATE TABLE IF NOT EXISTS contatos (id INTEGER PRIMARY KEY AUTOINCREMENT, nome TEXT NOT NULL, numero TEXT NOT NULL, tipo TEXT NOT NULL DEFAULT 'local');" &
                    "CREATE TABLE IF NOT EXISTS historico (id INTEGER PRIMARY KEY AUTOINCREMENT, sentido TEXT NOT NULL, nome TEXT NOT NULL, numero TEXT NOT NULL, data TEXT NOT NULL)")
        Catch ex As Exception
            writeExeption(ex)
        End Try
    End Sub

    Public Sub insereHistorico(sentido As String, nome As String, numero As String, data As String)
        executa("INSERT INTO historico (sentido, nome, numero, data) VALUES (@sentido, @nome, @numero, @data)",
                "@sentido", sentido, "@nome", nome, "@numero", numero, "@data", data)
    End Sub

    ' Mais recente primeiro.
    Public Function buscaHistorico(busca As String) As List(Of Dictionary(Of String, String))
        ' An empty search matches every row through @busca = ''. The search text is placed inside
        ' the LIKE pattern, so a % or _ in it acts as a wildcard.
        Return consulta("SELECT sentido, nome, numero, data FROM historico WHERE @busca = '' OR nome LIKE '%' || @busca || '%' OR numero LIKE '%' || @busca || '%' ORDER BY id DESC",
                        "@busca", busca)
    End Function

    ' De A a Z.
    Public Function contatoBuscar(busca As String) As List(Of Dictionary(Of String, String))
        Return consulta("SELECT nome, numero, tipo FROM contatos WHERE @busca = '' OR nome LIKE '%' || @busca || '%' OR numero LIKE '%' || @busca || '%' ORDER BY nome COLLATE NOCASE",
                        "@busca", busca)
    End Function

    Public Function contatoBuscarTransferencia(busca As String) As List(Of Dictionary(Of String, String))
        Return contatoBuscar(busca)
    End Function

    ' Numeros com mais de 7 caracteres tambem casam pelos 8 ultimos digitos (com ou sem DDD, o 9 do celular e a formatacao).
    Public Function contatoBuscarAgenda(numero As String, is_mobile As Boolean) As String
        ' An exact match sorts first because numero <> @numero is 0 for it and 1 for a suffix
        ' match. Brackets, dashes and spaces are stripped only from the stored number. For
        ' example, stored (11) 9876-5432 becomes 1198765432, whose last 8 digits, 98765432, match
        ' an incoming 5511998765432.
        Dim lista = consulta("SELECT nome FROM contatos WHERE numero = @numero OR (@is_mobile AND substr(replace(replace(replace(replace(numero, '(', ''), ')', ''), '-', ''), ' ', ''), -8) = substr(@numero, -8)) ORDER BY numero <> @numero LIMIT 1",
                             "@numero", numero, "@is_mobile", is_mobile)
        If lista.Count = 0 Then Return ""
        Return lista(0)("nome")
    End Function

    Public Sub contatoInserirAtualisar(numero As String, nome As String, tipo As String)
        ' The INSERT runs only when the UPDATE changed no row. An existing number keeps its tipo,
        ' and every row with that number gets the new name.
        If executa("UPDATE contatos SET nome = @nome WHERE numero = @numero", "@nome", nome, "@numero", numero) = 0 Then
            executa("INSERT INTO contatos (nome, numero, tipo) VALUES (@nome, @numero, @tipo)", "@nome", nome, "@numero", numero, "@tipo", tipo)
        End If
    End Sub

    Public Sub contatoInserirAtualisarFull(novo_numero As String, novo_nome As String, numero_antigo As String, nome_antigo As String)
        ' Rows match on the old number and old name together. When no row matches, nothing changes
        ' and no row is added.
        executa("UPDATE contatos SET numero = @novo_numero, nome = @novo_nome WHERE numero = @numero_antigo AND nome = @nome_antigo",
                "@novo_numero", novo_numero, "@novo_nome", novo_nome, "@numero_antigo", numero_antigo, "@nome_antigo", nome_antigo)
    End Sub

    Public Sub contatoDeletarContatoUnico(numero As String, nome As String)
        executa("DELETE FROM contatos WHERE numero = @numero AND nome = @nome", "@numero", numero, "@nome", nome)
    End Sub

    ' Os parametros vem aos pares: nome, valor.
    Private Function abre(sql As String, conexao As SQLiteConnection, parametros() As Object) As SQLiteCommand
        ' Opens the connection it is given. The caller owns that connection and disposes of it
        ' through its Using block.
        conexao.Open()
        Dim cmd As New SQLiteCommand(sql, conexao)
        ' The loop stops at Length - 2, so an odd last element is ignored. With five elements, i
        ' takes 0 and 2 and the fifth is dropped; an empty array adds nothing.
        For i As Integer = 0 To parametros.Length - 2 Step 2
            cmd.Parameters.AddWithValue(parametros(i), parametros(i + 1))
        Next
        Return cmd
    End Function

    Private Function executa(sql As String, ParamArray parametros() As Object) As Integer
        Using conexao As New SQLiteConnection("Data Source=" & caminho_banco)
            Using cmd = abre(sql, conexao, parametros)
                ' Returns the number of rows affected, which contatoInserirAtualisar uses to
                ' decide whether to insert. Exceptions are not caught here.
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    Private Function consulta(sql As String, ParamArray parametros() As Object) As List(Of Dictionary(Of String, String))
        Dim lista As New List(Of Dictionary(Of String, String))
        Using conexao As New SQLiteConnection("Data Source=" & caminho_banco)
            Using cmd = abre(sql, conexao, parametros)
                Using leitor = cmd.ExecuteReader()
                    While leitor.Read()
                        Dim row As New Dictionary(Of String, String)
                        For i As Integer = 0 To leitor.FieldCount - 1
                            ' Each column is read with GetString and stored under its own name.
                            ' Every column these queries select is declared TEXT NOT NULL.
                            row(leitor.GetName(i)) = leitor.GetString(i)
                        Next
                        lista.Add(row)
                    End While
                End Using
            End Using
        End Using
        Return lista
    End Function

End Class
