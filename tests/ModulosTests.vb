''' <summary>Modules, tray, closing, confirm flag, portal e-mail, instances.</summary>
Public Class ModulosTests
    Inherits TesteSessao

    ''' <summary>
    ''' Created after the base constructor has opened the session and set Pasta.
    ''' </summary>
    Private ReadOnly Nav As fNavegadorTile = NovoNavegador()

    Public Sub New()
        ' Each module executable records its arguments and then sleeps, so it stays running until
        ' Dispose closes it by title.
        For Each exe In {"CRCAD80.exe", "CRCSB80.exe", "CRTRN80.exe", "PrvSoc77_2500.exe"}
            Executavel(Pasta & "bin/" & exe)
        Next
        ' Listing the modules fills buttons and tray menu; marking the login done sends closing
        ' through the confirm and logout path.
        Nav.Show()
        Chama(Nav, "ListaModulos")
        CRNavLib.gfLoginOK = True
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ' The flag is cleared before disposing so the disposal asks nothing and audits nothing, as
        ' AntesDoLoginNadaSePergunta shows.
        CRNavLib.gfLoginOK = False
        Nav.Dispose()
        For Each titulo In {"Cadastros Gerais 8.0", "Cargos, Salários e Benefícios Básicos 8.0", "Treinamentos 8.0", "Processos Legais 8.0"}
            CR77LibWAPI.CR_sFechaModulo(titulo)
        Next
    End Sub

    <Fact>
    Public Sub AbreModulo()
        ' The first click starts CRCAD80 with the session arguments and marks slot 3 active; after
        ' its args file is deleted, a second click must not start it again, checked half a second
        ' later.
        Nav.btCadGer.PerformClick()
        Assert.Equal("/crnav/1/ADMIN/9/0", Argumentos(Pasta & "bin/CRCAD80.exe"))
        Assert.True(CRNavLib.REGAPP(3).Ativo)
        IO.File.Delete(Pasta & "bin/CRCAD80.exe.args")
        Nav.btCadGer.PerformClick()
        Threading.Thread.Sleep(500)
        Assert.False(IO.File.Exists(Pasta & "bin/CRCAD80.exe.args"))

        ' The tray entry menuItem_05 starts CRCSB80 and marks slot 4.
        Nav.ContextMenuStrip1_ItemClicked(Nav.ContextMenuStrip1, New ToolStripItemClickedEventArgs(Nav.ContextMenuStrip1.Items("menuItem_05")))
        Assert.NotNull(Argumentos(Pasta & "bin/CRCSB80.exe"))
        Assert.True(CRNavLib.REGAPP(4).Ativo)
    End Sub

    <Fact>
    Public Sub ProcessosLegaisPeloParametroDoESocial()
        ' With eSocial parameter 8 at '2' the module only warns and stays inactive; without it, a
        ' Yes to the version confirmation starts PrvSoc77_2500 and marks slot 11.
        Consulta("INSERT INTO PARAM_ESOCIAL VALUES (8, '2')")
        Nav.btProc.PerformClick()
        Assert.StartsWith("Aviso: ", Dialogo.Vistos.Single())
        Assert.False(CRNavLib.REGAPP(11).Ativo)
        Consulta("DELETE FROM PARAM_ESOCIAL")
        Dialogo.Respostas.Enqueue(DialogResult.Yes)
        Nav.btProc.PerformClick()
        Assert.StartsWith("Confirmação de versão eSocial", Dialogo.Vistos.Last())
        Assert.NotNull(Argumentos(Pasta & "bin/PrvSoc77_2500.exe"))
        Assert.True(CRNavLib.REGAPP(11).Ativo)
    End Sub

    <Fact>
    Public Sub BotaoOpcionalAbreOModuloDoSeuTexto()
        ' The first optional button takes its text from the listed modules and starts the matching
        ' executable, slot 16.
        Assert.Equal("Treinamentos", Nav.btOpcional01.Text)
        Nav.btOpcional01.PerformClick()
        Assert.NotNull(Argumentos(Pasta & "bin/CRTRN80.exe"))
        Assert.True(CRNavLib.REGAPP(16).Ativo)
    End Sub

    <Fact>
    Public Sub BandejaEscondeERestaura()
        ' Minimising hides the form and shows the tray icon; a left click or a balloon click
        ' brings the form back.
        Nav.MinimizarParaABandejaDoSistemaToolStripMenuItem.PerformClick()
        Assert.False(Nav.Visible)
        Assert.True(Nav.NotifyIcon1.Visible)
        Assert.Contains("continua em execução", Nav.NotifyIcon1.BalloonTipText)
        Chama(Nav, "NotifyIcon1_MouseClick", Nav.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(Nav.Visible)
        Assert.False(Nav.NotifyIcon1.Visible)
        Nav.MinimizarParaABandejaDoSistemaToolStripMenuItem.PerformClick()
        Chama(Nav, "NotifyIcon1_BalloonTipClicked", Nav.NotifyIcon1, EventArgs.Empty)
        Assert.True(Nav.Visible)
    End Sub

    <Fact>
    Public Sub SairDoMenuDaBandeja()
        ' Yes is queued before Sair, the last menu item, is clicked, so the confirmation closes
        ' the form, audits the logout and records station 1.
        Dialogo.Respostas.Enqueue(DialogResult.Yes)
        Nav.ContextMenuStrip1_ItemClicked(Nav.ContextMenuStrip1, New ToolStripItemClickedEventArgs(Nav.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Last()))
        Assert.StartsWith("Confirmação de Saída: Tem certeza", Dialogo.Vistos.Single())
        Assert.True(Nav.IsDisposed)
        Assert.Equal("Logout no Navegador", Valor("SELECT audTexto FROM AUDITORIA"))
        Assert.Equal("1", Valor("SELECT elgEstacao FROM ESTACAO_LOGOUT"))
    End Sub

    <Fact>
    Public Sub FecharComModulosAtivos()
        ' The flag is written and read back with mode 0, so closing with a running module asks: No
        ' keeps form and module, Yes closes both.
        Registro().CR_GravaValor("Aplicativo", "ConfirmaFechamModulo", "1")
        CRNavLib.NAV_sTrataFlagConfirmacao(0)
        Nav.btCadGer.PerformClick()
        Assert.NotNull(Argumentos(Pasta & "bin/CRCAD80.exe"))

        Dialogo.Respostas.Enqueue(DialogResult.No)
        Nav.Close()
        Assert.StartsWith("Confirmação de Saída: Se encerrar todos", Dialogo.Vistos.Single())
        Assert.False(Nav.IsDisposed)
        Assert.True(CR77LibWAPI.CR_f76Executando("Cadastros Gerais 8.0"))

        Dialogo.Respostas.Enqueue(DialogResult.Yes)
        Nav.Close()
        Assert.True(Nav.IsDisposed)
        ' The module needs a moment to end; the stored flag stays 1 and one logout row is written.
        Threading.Thread.Sleep(200)
        Assert.False(CR77LibWAPI.CR_f76Executando("Cadastros Gerais 8.0"))
        Assert.Equal("1", Registro().CR_LeValor("Aplicativo", "ConfirmaFechamModulo"))
        Assert.Equal("Logout no Navegador", Valor("SELECT audTexto FROM AUDITORIA"))
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM ESTACAO_LOGOUT"))
    End Sub

    <Fact>
    Public Sub AntesDoLoginNadaSePergunta()
        CRNavLib.gfLoginOK = False
        Nav.Close()
        Assert.True(Nav.IsDisposed)
        Assert.Empty(Dialogo.Vistos)
        Assert.Equal("", Valor("SELECT 1 FROM AUDITORIA"))
    End Sub

    <Fact>
    Public Sub FlagDeConfirmacaoNoRegistro()
        ' Mode 0 reads the flag into giConfEncModulo, mode 1 writes 0 and mode 2 writes 1; the
        ' value x reads as 0, and modes 1 and 2 leave it unchanged.
        Dim reg = Registro()
        reg.CR_GravaValor("Aplicativo", "ConfirmaFechamModulo", "1")
        CRNavLib.NAV_sTrataFlagConfirmacao(0)
        Assert.Equal(1, CRNavLib.giConfEncModulo)
        CRNavLib.NAV_sTrataFlagConfirmacao(1)
        Assert.Equal("0", reg.CR_LeValor("Aplicativo", "ConfirmaFechamModulo"))
        CRNavLib.NAV_sTrataFlagConfirmacao(2)
        Assert.Equal("1", reg.CR_LeValor("Aplicativo", "ConfirmaFechamModulo"))

        reg.CR_GravaValor("Aplicativo", "ConfirmaFechamModulo", "x")
        CRNavLib.NAV_sTrataFlagConfirmacao(0)
        Assert.Equal(0, CRNavLib.giConfEncModulo)
        CRNavLib.NAV_sTrataFlagConfirmacao(1)
        CRNavLib.NAV_sTrataFlagConfirmacao(2)
        Assert.Equal("x", reg.CR_LeValor("Aplicativo", "ConfirmaFechamModulo"))
    End Sub

    <Fact>
    Public Sub EmailDePendenciaDoPortal()
        ' Person 100 has external number 0042, shown as 42 - Ana Souza; approver 200 has an
        ' address, 201 an empty one.
        Consulta("REPLACE INTO PESSOA_PESS VALUES (100, 'Ana Souza', NULL), (200, 'Bruno Lima', 'bruno@localhost'), (201, 'Carla Dias', '')")
        Consulta("REPLACE INTO MATRICULA_EXTERNA VALUES (100, '0042', '1')")
        Dim status As New HAprovacaoStatus With {.CodPessoaAprov = 200, .RotinaDesc = "Currículo - Curso", .DataEnvio = New Date(2026, 12, 1)}
        Assert.Equal(0, Nav.MandaEmail80("1", 1, "Empresa", 100, status, ""))
        Assert.Equal("bruno@localhost", Valor("SELECT emfPara FROM EMAIL_FILA"))
        Assert.Contains("Currículo - Curso", Valor("SELECT emfCorpo FROM EMAIL_FILA"))
        Assert.Contains("42 - Ana Souza", Valor("SELECT emfCorpo FROM EMAIL_FILA"))
        Assert.Contains("01/12/2026", Valor("SELECT emfCorpo FROM EMAIL_FILA"))

        status.CodPessoaAprov = 201
        ' An empty address returns 0 and queues nothing, and unknown person 999 returns 1, so the
        ' queue keeps its one e-mail.
        Assert.Equal(0, Nav.MandaEmail80("1", 1, "Empresa", 100, status, ""))
        Assert.Equal(1, Nav.MandaEmail80("1", 1, "Empresa", 999, status, ""))
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM EMAIL_FILA"))
    End Sub

    <Fact>
    Public Sub AvisoDoPortalEnviadoHoje()
        ' A mark recorded today for person 100 is found for routine 4 only.
        Nav.GravaEmailEnviadoPortal(100, 4)
        Assert.True(Chama(Nav, "fEmailEnviadoPortal", 100L, 4S))
        Assert.False(Chama(Nav, "fEmailEnviadoPortal", 100L, 5S))
    End Sub

    <Fact>
    Public Sub OutraInstancia()
        Assert.False(Nav.PrevInstance())
        ' A copy of sleep named like the test process makes a second process with that name, which
        ' PrevInstance reports after a 300 ms wait.
        Dim copia = Pasta & Process.GetCurrentProcess().ProcessName
        IO.File.Copy("/bin/sleep", copia)
        Dim outro = Process.Start(copia, "30")
        Threading.Thread.Sleep(300)
        Assert.True(Nav.PrevInstance())
        outro.Kill()
    End Sub
End Class
