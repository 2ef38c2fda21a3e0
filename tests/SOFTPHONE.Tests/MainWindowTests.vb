Imports System.Drawing
Imports System.Reflection

' The main window as a user meets it: its size, its screens behind the bottom menu, and the keypad.
Public Class MainWindowTests
    Inherits MainWindowTest

    <Fact>
    Public Sub OpensRegisteredAtItsFixedSizeOnTheKeypad()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)

            Assert.Equal(New Size(300, 537), f.Size)
            Assert.Equal(f.Size, f.MaximumSize)
            Assert.Equal(f.Size, f.MinimumSize)
            Assert.Same(f.btn_key_5, f.GetChildAtPoint(New Point(150, 220)))
        End Using
    End Sub

    <Fact>
    Public Sub EachMenuButtonBringsItsScreenInFrontAndTheOthersAway()
        Dim f = StartMainWindow()
        Dim telas As Control() = {f.main_historico, f.pnl_contatos, f.pnl_config}

        For Each par In {(f.btContacts, f.pnl_contatos), (f.btHistory, f.main_historico), (f.btConfig, f.pnl_config), (f.btKeyboard, DirectCast(f.btn_key_5, Control))}
            par.Item1.PerformClick()
            Assert.Same(par.Item2, f.GetChildAtPoint(New Point(150, 220)))
            For Each tela In telas
                Assert.Equal(If(tela Is par.Item2, 0, -500), tela.Left)
            Next
        Next
    End Sub

    <Fact>
    Public Sub TypedDigitsFillTheDisplayAndBackspaceRemovesOne()
        Dim f = StartMainWindow()
        f.btKeyboard.PerformClick()

        For Each tecla In "12*3#" & ChrW(8)
            Digita(f, tecla)
        Next

        Assert.Equal("12*3", f.lbl_display.Text)
    End Sub

    ' A typed character reaches the control with the focus as the window system hands it over (WM_CHAR);
    ' with no window manager under Xvfb there is no keyboard to send it from.
    Private Shared Sub Digita(f As Form, tecla As Char)
        Dim m = Message.Create(f.ActiveControl.Handle, &H102, New IntPtr(AscW(tecla)), IntPtr.Zero)
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ActiveControl, {m})
    End Sub
End Class
