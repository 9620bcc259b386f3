Imports System.Reflection

''' <summary>The rest of Load behind the licence check, and the form's first events.</summary>
Public Class NavegadorTests
    Inherits TesteSessao

    Private ReadOnly Nav As fNavegadorTile = NovoNavegador()

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        Nav.Dispose()
    End Sub

    <Fact>
    Public Sub SistemaNaoInicializado()
        ' Ambiente.Inicia marks the system initialised; with the mark cleared, initialising shows
        ' one message, disposes the form and leaves the login not done.
        Consulta("UPDATE SISTEMA SET sisInicializado = 0")
        Chama(Nav, "sInicializaNavegador")
        Assert.StartsWith("Inicialização: O sistema não foi inicializado", Dialogo.Vistos.Single())
        Assert.True(Nav.IsDisposed)
        Assert.False(CRNavLib.gfLoginOK)
    End Sub

    <Fact>
    Public Sub AjudaQuandoOArquivoExiste()
        IO.Directory.CreateDirectory(Pasta & "Help")
        IO.File.WriteAllText(Pasta & "Help/CRNav77.chm", "")
        Chama(Nav, "sInicializaNavegador")
        ' The help provider is found through Control's private event list: the handler under the
        ' HelpRequested key has it as target, and its namespace is the help file in Pasta.
        Dim chave = GetType(Control).GetField("HelpRequestedEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim eventos = CType(GetType(Control).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Nav), ComponentModel.EventHandlerList)
        Assert.Equal(Pasta & "Help/CRNav77.chm", CType(eventos(chave).Target, HelpProvider).HelpNamespace)
    End Sub

    <Fact>
    Public Sub ListaDeModulos()
        ' ADMIN loses access to Cadastros Gerais and only CRCRL80 and CRTRN80 exist in bin, so
        ' that button is disabled and left out of the menu, and the optional buttons get those two
        ' texts and an empty third.
        Consulta("DELETE FROM ACESSO_MODULO WHERE acmModulo = @p0", SCR_MOD_CADASTROS_GERAIS)
        Executavel(Pasta & "bin/CRCRL80.exe")
        Executavel(Pasta & "bin/CRTRN80.exe")
        Nav.Show()
        Chama(Nav, "ListaModulos")

        Assert.Equal("Remuneração", CRNavLib.REGAPP(13).Titulo)
        Assert.False(Nav.btCadGer.Enabled)
        Assert.True(Nav.btRegra.Enabled)
        Assert.Equal({"Currículos", "Treinamentos", ""}, {Nav.btOpcional01.Text, Nav.btOpcional02.Text, Nav.btOpcional03.Text})
        Assert.True(Nav.btOpcional02.Visible And Nav.btOpcional02.Image IsNot Nothing)
        Dim menu = Nav.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()
        ' Twelve tray entries, ending with Sair.
        Assert.Equal(12, menu.Count)
        Assert.Contains("Cargos, Salários e Benefícios Básicos 8.0", menu)
        Assert.Contains("Treinamentos 8.0", menu)
        Assert.NotNull(Nav.ContextMenuStrip1.Items("menuItem_05").Image)
        Assert.DoesNotContain("Cadastros Gerais 8.0", menu)
        Assert.Equal("&Sair", menu.Last())
    End Sub

    <Fact>
    Public Sub Opcao3EParametro6()
        ' Option 3 with GEF parameter 6 renames slot 13 to Rescisão and drops the rules manager
        ' from both button and menu.
        Opcao(3, "1")
        Consulta("INSERT INTO PARAM_GEF VALUES (6, 'CST0042')")
        Chama(Nav, "ListaModulos")
        Assert.Equal("Rescisão", CRNavLib.REGAPP(13).Titulo)
        Assert.False(Nav.btRegra.Enabled)
        Assert.DoesNotContain("Gerenciador de Regras 8.0", Nav.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub UltimoAcessoEAuditoria()
        Opcao(9, "1")
        ' The last access is read by the call and cleared right after; the dialog shows its date
        ' day first.
        Consulta("UPDATE USUARIO SET usuUltAcesso = '2026-12-01 10:20:30', usuUltEstacao = 3, usuTentativas = 2 WHERE usuCodigo = 'ADMIN'")
        Chama(Nav, "sInicializaNavegador")
        Consulta("UPDATE USUARIO SET usuUltAcesso = NULL WHERE usuCodigo = 'ADMIN'")
        Assert.EndsWith(": Data: 01/12/2026   Hora :10:20:30   Estação: 3   Tentativas Inválidas: 2", Dialogo.Vistos.Single())
        ' Initialising also audits the login and marks it done.
        Assert.Equal("Login no Navegador", Valor("SELECT audTexto FROM AUDITORIA WHERE audUsuario = 'ADMIN'"))
        Assert.True(CRNavLib.gfLoginOK)
    End Sub

    <Fact>
    Public Sub AvisoDeAlteracoesNaPrimeiraAtivacao()
        ' Option 18 holds ADMIN; bLoad is set so the Activated handler runs its first-activation
        ' work, and the Yes answer queues the notice by e-mail and marks it seen.
        Opcao(18, "ADMIN")
        Consulta("INSERT INTO AVISO_SISTEMA (avsDescricao) VALUES ('Nova tabela de INSS')")
        Campo(Nav, "bLoad", True)
        Dialogo.Respostas.Enqueue(DialogResult.Yes)
        Chama(Nav, "fNavegadorTile_Activated", Nav, EventArgs.Empty)
        Assert.StartsWith("Aviso: Foram detectadas alterações", Dialogo.Vistos.Single())
        Assert.Equal("admin@localhost", Valor("SELECT emfPara FROM EMAIL_FILA"))
        Assert.Contains("Nova tabela de INSS", Valor("SELECT emfCorpo FROM EMAIL_FILA"))
        Assert.Equal("1", Valor("SELECT avsVisto FROM AVISO_SISTEMA"))
    End Sub

    <Fact>
    Public Sub Visualizacao()
        ' Each view item sets the status text and which half of the split container is collapsed.
        Nav.MódulosOpcionaisToolStripMenuItem.PerformClick()
        Assert.Equal({"Facility", "True", "False"}, {Nav.ToolStripStatusVisualizando.Text, Nav.SCModulos.Panel1Collapsed.ToString(), Nav.SCModulos.Panel2Collapsed.ToString()})
        Nav.MódulosDoSistemaToolStripMenuItem.PerformClick()
        Assert.Equal({"Essential", "False", "True"}, {Nav.ToolStripStatusVisualizando.Text, Nav.SCModulos.Panel1Collapsed.ToString(), Nav.SCModulos.Panel2Collapsed.ToString()})
        Nav.TodosOsMódulosToolStripMenuItem.PerformClick()
        Assert.Equal({"Todos os Módulos", "False", "False"}, {Nav.ToolStripStatusVisualizando.Text, Nav.SCModulos.Panel1Collapsed.ToString(), Nav.SCModulos.Panel2Collapsed.ToString()})
    End Sub

    <Fact>
    Public Sub LimpezaDoPortal()
        ' Routine 2 holds open rows of 300 and 301 and an approved one of 302, with external
        ' entries ending 3, 1 and 3; person 310 has only a routine 1 row and no entry, and 311
        ' only a data row.
        Consulta("DELETE FROM WEB_APROVACAO_STATUS")
        Consulta("DELETE FROM WEB_PESSOA_DADO")
        Consulta("REPLACE INTO MATRICULA_EXTERNA VALUES (300, '30', '3'), (301, '31', '1'), (302, '32', '3')")
        Consulta("INSERT INTO WEB_APROVACAO_STATUS (Rotina, Nivel, NroReq, CodPessoaRequis, CodPessoaRequisitado, DataAprov) VALUES (2, 1, 1, 50, 300, NULL), (2, 1, 1, 50, 301, NULL), (2, 1, 1, 50, 302, NOW()), (1, 1, 1, 50, 310, NULL)")
        Consulta("INSERT INTO WEB_PESSOA_DADO VALUES (310), (311)")
        ' Gives the row count and the people in WEB_PESSOA_DADO as count/list.
        Dim contagem = Function() Valor("SELECT COUNT(*) FROM WEB_APROVACAO_STATUS") & "/" & Valor("SELECT GROUP_CONCAT(CodPessoa) FROM WEB_PESSOA_DADO")

        ' The first run removes nothing.
        Chama(Nav, "sVerificaEmailsPortal")
        Assert.Equal("4/310,311", contagem())

        ' With GEF parameter 6 at CST0222 and a new login, the run removes the open row of 300 and
        ' the data of 311, keeping 301, 302 and 310.
        Consulta("INSERT INTO PARAM_GEF VALUES (6, 'CST0222')")
        Assert.True(CR77LibLogin.CR_f77Login(False, False, "ADMIN"))
        Chama(Nav, "sVerificaEmailsPortal")
        Assert.Equal("3/310", contagem())
        Assert.Equal("", Valor("SELECT 1 FROM WEB_APROVACAO_STATUS WHERE CodPessoaRequisitado = 300"))
    End Sub
End Class
