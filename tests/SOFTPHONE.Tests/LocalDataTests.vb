' Contacts and call history (cls_local_data, SQLite under the test HOME) through the main window's panels.
Public Class LocalDataTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Each test gets its own class instance, so this field starts an unregistered main window
    ''' before every test body; HistoryShowsContactNamesNewestFirst replaces it with a registered
    ''' one.
    ''' </summary>
    Private f As frm_softphone = StartMainWindow()

    ''' <summary>
    ''' Saves a contact through the same clicks a user makes: contacts screen, add form, name and
    ''' number, save. It checks nothing itself, so callers read the result through Cartoes or
    ''' pega_nome_agenda.
    ''' </summary>
    Private Sub SalvarContato(nome As String, numero As String)
        f.btContacts.PerformClick()
        Clique(f.img_add_contato)
        f.txt_add_contato_nome.Text = nome
        f.txt_add_contato_telefone.Text = numero
        f.cmd_salvar_contato.PerformClick()
    End Sub

    ' Name and number of each contact card, top to bottom.
    Private Function Cartoes() As List(Of String)
        ' Sorting by Top gives the order seen on screen rather than the order in the Controls
        ' collection. Joining with "|" lets a whole card be compared as one string, e.g. "Abel
        ' Prado|5510002".
        Return f.pnl_contact_list.Controls.OfType(Of ucContato).OrderBy(Function(c) c.Top).
            Select(Function(c) c.lbl_nome.Text & "|" & c.lbl_display_number.Text).ToList()
    End Function

    <Fact>
    Public Sub AddedContactIsListedAndFoundBySearch()
        SalvarContato("Zelia Prado", "5510001")
        SalvarContato("Abel Prado", "5510002")

        f.txt_search.Text = "Pra"
        ' Both contacts match by surname and come out sorted by name, Abel before Zelia, although
        ' Zelia was saved first.
        Assert.Equal({"Abel Prado|5510002", "Zelia Prado|5510001"}, Cartoes())
        ' The current cards are kept so the next search can be checked to have disposed them.
        Dim anteriores = f.pnl_contact_list.Controls.Cast(Of Control)().ToArray()
        ' A tail of digits is also a search: "510001" matches 5510001 but not 5510002.
        f.txt_search.Text = "510001"
        Assert.Equal({"Zelia Prado|5510001"}, Cartoes())
        ' The cards of the earlier search are disposed, their window handles freed.
        Assert.All(anteriores, Sub(c) Assert.True(c.IsDisposed))
    End Sub

    <Fact>
    Public Sub ContactCardEditsAndDeletesIt()
        SalvarContato("Caio Lemos", "5520001")
        f.txt_search.Text = "Lem"
        ' Clicking a card's name opens the edit form for that contact.
        Clique(f.pnl_contact_list.Controls.OfType(Of ucContato).Single().lbl_nome)
        f.txt_editar_contato_nome.Text = "Caio Lemes"
        f.txt_editar_contato_numero.Text = "5520002"
        f.cmd_editar_contato_salvar.PerformClick()
        Assert.Contains("Caio Lemes|5520002", Cartoes())
        Assert.DoesNotContain("Caio Lemos|5520001", Cartoes())

        ' The edited card is found by its new name, and clicking its number opens it again so it
        ' can be deleted.
        Clique(f.pnl_contact_list.Controls.OfType(Of ucContato).Single(Function(c) c.lbl_nome.Text = "Caio Lemes").lbl_display_number)
        f.cmd_apagar_contato.PerformClick()
        Assert.DoesNotContain("Caio Lemes|5520002", Cartoes())
    End Sub

    <Fact>
    Public Sub CsvImportCountsLinesWithoutNumberAsErrors()
        Dim csv = Path.GetTempFileName()
        ' The middle line has a name but nothing after the semicolon. The expected message counts
        ' it as the one error and the other two lines as imported.
        File.WriteAllLines(csv, {"Dora Vaz;5560001", "Edu Vaz;", "Fabio Vaz;5560002"})
        f.btContacts.PerformClick()
        Clique(f.img_add_contato)
        f.tab_contatos.SelectedTab = f.tab_contato_importar
        f.txt_importar_conatos_arquivo.Text = csv

        ' FecharMsgBox closes the message box the import raises and returns its text.
        Dim mensagem = FecharMsgBox(Sub() f.cmd_importar_contatos.PerformClick())

        Assert.Equal("Importação concluida" & vbNewLine & "Importados: 2 Erros: 1", mensagem)
        f.txt_search.Text = "Vaz"
        Assert.Equal({"Dora Vaz|5560001", "Fabio Vaz|5560002"}, Cartoes())
    End Sub

    <Fact>
    Public Sub HistoryShowsContactNamesNewestFirst()
        ' Replaces the field's unregistered window with one registered as 202, so a call can go
        ' out and another can come in.
        f = StartRegistered("202")
        SalvarContato("Gil Souto", "5570001")
        f.lbl_display.Text = "5570001"
        Clique(f.img_novo_chamar)
        Assert.True(pbx.WaitLine("INVITE 5570001"))
        Clique(f.btn_chamando_desligar)
        ' Comes from a number with no contact. It is rejected below, and that still leaves a
        ' history row.
        pbx.Send("call 202 5570009")
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0))
        Clique(f.btn_desligar)

        f.btHistory.PerformClick()
        Dim cartoes = f.pnl_call_history.Controls.OfType(Of ucCallHistory).OrderBy(Function(c) c.Top).
            Select(Function(c) c.lbl_nome.Text & "|" & c.lbl_display_number.Text).Take(2)
        ' The incoming call is newest and comes first. With no contact, its name label shows the
        ' number, while the dialled call shows the saved name.
        Assert.Equal({"5570009|5570009", "Gil Souto|5570001"}, cartoes)
    End Sub

    <Fact>
    Public Sub AgendaMatchesLongNumbersByTheirLastEightDigits()
        SalvarContato("Hugo Celular", "11987650001")
        ' "987650001" is the saved "11987650001" without its first two digits, and the name is
        ' still found. A number with no match comes back unchanged.
        Assert.Equal("Hugo Celular", f.pega_nome_agenda("987650001"))
        Assert.Equal("50001", f.pega_nome_agenda("50001"))
        SalvarContato("Ana Formatada", "(11) 98888-7777")
        ' The number was saved with parentheses, a space and a dash, yet the plain digits find it.
        Assert.Equal("Ana Formatada", f.pega_nome_agenda("11988887777"))
    End Sub
End Class
