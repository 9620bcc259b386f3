#Region " Imports "

Imports System.Net
Imports System.Security

#End Region

''' <summary>
''' Main launcher form: it logs the user in, lists the twenty application modules held in the shared
''' CRNavLib.REGAPP slots, starts each module as a separate process, can hide itself in the system
''' tray, and on first show compares files on an FTP server with local copies to offer an update.
''' REGAPP slot indices are fixed by sLoadModulos and reused by the button handlers, BuscaIcone and
''' sAbreModuloOpcional, so the three must stay in step. Ativo flags set on launch drive the
''' shutdown work in Closing.
''' </summary>
Public Class fNavegadorTile

#Region " Locals "

    ''' <summary>
    ''' Remote folder suffixes appended to host. fExisteAtuArquivosFTP also splits each one on "/"
    ''' and takes element 1 as the local subfolder, so each must keep the "/Name/" form: "/Bin/"
    ''' splits to {"", "Bin", ""} and gives "Bin".
    ''' </summary>
    Const remoteBIN As String = "/Bin/"
    Const remoteHelp As String = "/Help/"
    Const remoteRelats As String = "/Relats/"
    Const remoteBD As String = "/BD/"
    Const remoteDocs As String = "/Docs/"
    ''' <summary>
    ''' Base of every FTP URL built here. The folder constants are appended to it directly, so it
    ''' has no trailing slash.
    ''' </summary>
    Const host As String = "ftp://updates.example"
    Const user As String = "YOUR_FTP_USER"
    Const pwd As String = "YOUR_FTP_PASSWORD"

    ''' <summary>
    ''' Set only by ChamaAtualizador just before it calls Close. Closing reads it to take the path
    ''' that closes modules and logs out without asking the user.
    ''' </summary>
    Private mFechaParaAtualizacao As Boolean
    ''' <summary>
    ''' Raised in Load and cleared by the first Activated event, so the system-change warning runs
    ''' once per session and not on every refocus.
    ''' </summary>
    Private bLoad As Boolean
    ''' <summary>
    ''' Receives the handle of the process most recently started by sAbreModulo or ChamaAtualizador;
    ''' each launch overwrites it.
    ''' </summary>
    Private llHnd As Int32

#End Region

#Region " Form Methods "

    ''' <summary>
    ''' Startup order matters: navigator library, then database settings into oFAD, then login, then
    ''' licence, then sInicializaNavegador. A failure at any stage closes or unloads the form before
    ''' later stages run. Under On Error Resume Next, a runtime error in one statement moves on to
    ''' the next statement.
    ''' </summary>
    Private Sub fNavegadorTile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next

        Application.EnableVisualStyles()

        Dim bOpenAtivado As Boolean

        ''Inicialização do navegador Humanus
        If Not CRNavLib.Main() Then
            Me.Close()
            Exit Sub
        End If

        ''Login na aplicação
        bOpenAtivado = False

        ' Raised before login so that the first Activated after a successful load runs the
        ' one-time warning check.
        bLoad = True

        Application.DoEvents()

        ''Inicialização do Acessso banco de dados
        With CR77Lib.oFAD
            ' oFAD must know the database class and connection string before any option lookup.
            ' sInicializaNavegador, ListaModulos, Activated and Shown all read module options
            ' through it.
            .CR_ClasseBD = CR77LibLogin.HSIS.BDClasse
            .CR_StrConexao = CR77LibLogin.HSIS.BDCnxString
        End With

        ''Cores dos botões
        setaCorFundoBotoes(Color.Honeydew)

        ''Aguarda autorização de entrada no sistema ===============================================
        Call CRNavLib.NAV_sTrataFlagConfirmacao(0)

        ' A refused login closes the form before the status labels, licence check and module list
        ' are set up.
        If Not CR77LibLogin.CR_f77Login(False, bOpenAtivado, CR77Lib.gsCommand) Then
            Me.Close()
            Exit Sub
        End If
        '/ Aguarda autorização de entrada no sistema ===============================================

        tssLblDNS.Text = CR77LibLogin.HSIS.BDDSN & ""

        ' When no user name came back, the status and welcome labels keep their designer text.
        If Not IsNothing(CR77LibLogin.HSIS.UsrNome) Then
            tssLblUsuario.Text = CR77LibLogin.HSIS.UsrNome
            lblUsuarioAcesso.Text = "Bem-vindo, " & CR77LibLogin.HSIS.UsrNomeNivel
        End If

        ''Verifica Licença
        If Not CR77Lib.CR_f77VerificaLicenca(0, 0) Then
            ' On a licence failure, the session is logged out first and the form is unloaded
            ' afterwards.
            Call CR77LibLogin.CR_s77LogOut()
            VBLibrary.VB6Methods.Unload6(Me)
            Exit Sub
        End If

        Call sInicializaNavegador()

    End Sub

    ''' <summary>
    ''' The rest of Load, once the licence check has passed.
    ''' </summary>
    Private Sub sInicializaNavegador()
        On Error Resume Next

        Dim stData As String
        Dim stHora As String
        Dim stEstacao As String
        Dim stTentativas As String
        Dim stMsg As String
        Dim iRet As Short

        ' These are filled by CR_f77BuscaUltimoAcesso. They start empty so that an empty date
        ' after the call means there is nothing to show.
        stData = ""
        stHora = ""
        stEstacao = ""
        stTentativas = ""
        stMsg = ""

        Dim stNroModuloOpcao As String = ""

        ''Boot Misc
        If Not CR77Lib.CR_f77BootUp() Then
            VBLibrary.VB6Methods.Unload6(Me)
            Exit Sub
        End If

        ''Inicializa o Sistema
        If Not CR77Lib.oModObj.CR_fSistemaInicializado() Then
            ' The error message is shown only when system initialization fails. Its return value
            ' lands in iRet, but the form is unloaded either way.
            iRet = CR77Lib.oErr.CR_Msg(23, 16, "Inicialização")
            VBLibrary.VB6Methods.Unload6(Me)
            Exit Sub
        End If

        ' Execution continues only for iRet 0 or 1. After a successful initialization check, iRet
        ' has not been assigned and still holds its default of 0, so this test passes.
        If iRet < 0 Or iRet > 1 Then
            VBLibrary.VB6Methods.Unload6(Me)
            Exit Sub
        End If

        ''Registro dos ítens do menu depois de inicializar o sistema
        CRNavLib.gfLoginOK = True

        ' The help path is checked twice below. An all-blank path or a missing file leaves the
        ' form without a HelpProvider, and F1 then does nothing here.
        VisualBasic6_Support.App6.HelpFile = CR77Lib.CR_f76SetCaminhoAjuda("CRNav77.chm")

        If VisualBasic6_Support.App6.HelpFile.Trim <> "" Then
            If IO.File.Exists(VisualBasic6_Support.App6.HelpFile) Then
                Dim hlpProvider As New HelpProvider With {.HelpNamespace = VisualBasic6_Support.App6.HelpFile}
                With hlpProvider
                    .SetHelpKeyword(Me, "")
                    .SetHelpNavigator(Me, HelpNavigator.TopicId)
                End With
            End If
        End If

        ' gfLoginOK is already raised at this point, so closing the form from now on runs the
        ' shutdown and logout logic in Closing.
        Call ListaModulos()

        ' Management option 9 equal to "1" turns on the last-access notice. Leading or trailing
        ' blanks in the stored value are ignored by Trim.
        CR77Lib.oFAD.CR_fGetOpcaoModulo(SCR_MOD_GERENCIA, 9, stNroModuloOpcao)

        If Trim(stNroModuloOpcao) = "1" Then

            iRet = CR77Lib.oModObj.CR_f77BuscaUltimoAcesso(CR77LibLogin.HSIS.UsrNome, stData, stHora, stEstacao, stTentativas)

            ' An empty date means no earlier access was returned, so no message box appears.
            If Trim(stData) <> "" Then
                stMsg = "Data: " & stData & "   Hora :" & stHora & "   Estação: " & stEstacao & "   Tentativas Inválidas: " & stTentativas
                MessageBox.Show(stMsg, "Último acesso ao Humanus", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        Call CR77Lib.oAudit.CR_Registra("Login no Navegador")

    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus; bLoad limits the work to the first time.
    ''' Management option 18 holds a single user name, and only that user is offered the change
    ''' list.
    ''' </summary>
    Private Sub fNavegadorTile_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Dim stIDUserAvisou As String

        If bLoad Then
            CR77Lib.oFAD.CR_fGetOpcaoModulo(SCR_MOD_GERENCIA, 18, stIDUserAvisou)

            ' Cleared before any check, so a user who answers No is not asked again in this
            ' session.
            bLoad = False

            ''Consistencia
            If Trim(stIDUserAvisou) <> "" Then
                If stIDUserAvisou = CR77LibLogin.HSIS.UsrNome Then
                    ' Mode 1 returning 1 leads to the prompt. Mode 2 is called only after the
                    ' e-mail has been sent.
                    If CR77Lib.oModObj.CR_fVerifAvisosSistema(1) = 1 Then
                        If MessageBox.Show("Foram detectadas alterações no sistema. " & vbCrLf & "Você deseja verificar a lista agora? A lista poderá ser verificada mais tarde através do log gerado.", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Application.DoEvents()
                            ' A separate thread shows the wait message while the e-mail call
                            ' blocks this one. That thread is aborted if it is still running when
                            ' the call returns.
                            Dim thrMsg As System.Threading.Thread = CR77Lib.CR_sExibeMsg(0, "Aguarde, enviando e-mail")
                            Call CR77Email.CR_s77EnviaEmail(Me, 0, 0, 9, False, "", "")
                            If thrMsg.IsAlive Then
                                thrMsg.Abort()
                            End If
                            ' Waits half a second after stopping the message thread before calling
                            ' mode 2.
                            System.Threading.Thread.Sleep(500)
                            CR77Lib.oModObj.CR_fVerifAvisosSistema(2)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs for every close request, including Me.Close from the Sair menu item and from
    ''' ChamaAtualizador. Before login completes it does nothing, so the form closes with no prompt
    ''' and no logout. Otherwise it finds whether any module was launched and then takes one of
    ''' three paths. Update close: close modules without asking. User close with modules open: warn,
    ''' then close them. User close with none open: simple confirmation.
    ''' </summary>
    Private Sub fNavegadorTile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        On Error Resume Next

        Dim ix As Int16
        Dim bModuloAtivo As Boolean = False

        If Not CRNavLib.gfLoginOK Then Exit Sub

        ' The scan covers the fixed twenty slots filled by sLoadModulos and stops at the first
        ' launched module.
        For ix = 0 To 19
            If CRNavLib.REGAPP(ix).Ativo Then
                bModuloAtivo = True
                Exit For
            Else
                Application.DoEvents()
            End If
        Next ix

        ' Update close: no confirmation is shown. The logout is always recorded, whether or not
        ' modules were open.
        If Me.mFechaParaAtualizacao Then

            If bModuloAtivo = True Then

                'Informa que a aplicação irá fechar
                Call CRNavLib.NAV_sTrataFlagConfirmacao(1)

                Application.DoEvents()

                For ix = 0 To 19
                    ' Informa aos módulos Win que a aplicação está sendo fechada
                    If CRNavLib.REGAPP(ix).Ativo Then

                        ' The window title to close is the module name up to and including "8.0".
                        ' For a name "Folha 8.0 Web", IndexOf gives 6 and Substring(0, 9) gives
                        ' "Folha 8.0". If "8.0" is absent, IndexOf is -1 and only the first two
                        ' characters are used.
                        Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3))
                        ' This module's windows can also carry one of two environment suffixes
                        ' after the base title, so all three titles are closed.
                        If CRNavLib.REGAPP(ix).NroModulo = SCR_MOD_PROC_LEGAIS Then
                            Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3) + " (Produção)")
                            Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3) + " (Produção restrita/Homologação)")
                        End If

                    End If
                    Application.DoEvents()
                Next ix

                ' Flag 2 follows the per-module loop; flag 1 preceded it. The two calls bracket
                ' the closing of the modules.
                Call CRNavLib.NAV_sTrataFlagConfirmacao(2)

                Application.DoEvents()

            End If

            Call CR77Lib.oAudit.CR_Registra("Logout no Navegador")
            Call CR77Lib.oLicMgr.LogOutEstacao(CR77LibLogin.HSIS.NroEstacao)

        Else

            ' Answering No sets e.Cancel, which keeps the form and every module open and skips the
            ' logout.
            If bModuloAtivo = True Then

                If MessageBox.Show("Se encerrar todos os módulos serão fechados! Deseja continuar?", "Confirmação de Saída", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    'Informa que a aplicação irá fechar
                    Call CRNavLib.NAV_sTrataFlagConfirmacao(1)

                    Application.DoEvents()

                    For ix = 0 To 19

                        ' Informa aos módulos Win que a aplicação está sendo fechada
                        If CRNavLib.REGAPP(ix).Ativo Then

                            Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3))
                            If CRNavLib.REGAPP(ix).NroModulo = SCR_MOD_PROC_LEGAIS Then
                                Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3) + " (Produção)")
                                Call CR77LibWAPI.CR_sFechaModulo(CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.Substring(0, CR77Lib.CR_vModulo(CRNavLib.REGAPP(ix).NroModulo).Nome.IndexOf("8.0") + 3) + " (Produção restrita/Homologação)")
                            End If

                        End If

                        Application.DoEvents()

                    Next ix

                    Call CRNavLib.NAV_sTrataFlagConfirmacao(2)

                    Application.DoEvents()

                    Call CR77Lib.oAudit.CR_Registra("Logout no Navegador")
                    Call CR77Lib.oLicMgr.LogOutEstacao(CR77LibLogin.HSIS.NroEstacao)

                Else
                    e.Cancel = True
                    Exit Sub
                End If

            Else

                ' Any answer other than Yes cancels the close. Only Yes records the logout and
                ' frees the station licence.
                If MessageBox.Show("Tem certeza que quer encerrar o Navegador?", "Confirmação de Saída", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    e.Cancel = True
                    Exit Sub
                End If

                Call CR77Lib.oAudit.CR_Registra("Logout no Navegador")
                Call CR77Lib.oLicMgr.LogOutEstacao(CR77LibLogin.HSIS.NroEstacao)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The three view handlers switch the split container between showing only the optional-module
    ''' panel (Panel2), only the fixed-module panel (Panel1) or both, and name the current view in
    ''' the status bar.
    ''' </summary>
    Private Sub MódulosOpcionaisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MódulosOpcionaisToolStripMenuItem.Click
        ToolStripStatusVisualizando.Text = "Facility"
        SCModulos.Panel1Collapsed = True
        SCModulos.Panel2Collapsed = False
    End Sub

    Private Sub MódulosDoSistemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MódulosDoSistemaToolStripMenuItem.Click
        ToolStripStatusVisualizando.Text = "Essential"
        SCModulos.Panel1Collapsed = False
        SCModulos.Panel2Collapsed = True
    End Sub

    Private Sub TodosOsMódulosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodosOsMódulosToolStripMenuItem.Click
        ToolStripStatusVisualizando.Text = "Todos os Módulos"
        SCModulos.Panel1Collapsed = False
        SCModulos.Panel2Collapsed = False
    End Sub

    ''' <summary>
    ''' Gives the ten fixed and the ten optional buttons the same hover colour. Load calls it once
    ''' with Honeydew.
    ''' </summary>
    Private Sub setaCorFundoBotoes(cor As Color)

        btCadGer.FlatAppearance.MouseOverBackColor = cor
        btContab.FlatAppearance.MouseOverBackColor = cor
        btCSB.FlatAppearance.MouseOverBackColor = cor
        btGRL.FlatAppearance.MouseOverBackColor = cor
        btProc.FlatAppearance.MouseOverBackColor = cor
        btRegPes.FlatAppearance.MouseOverBackColor = cor
        btRegra.FlatAppearance.MouseOverBackColor = cor
        btRemun.FlatAppearance.MouseOverBackColor = cor
        btRot.FlatAppearance.MouseOverBackColor = cor
        btSisMgr.FlatAppearance.MouseOverBackColor = cor

        btOpcional01.FlatAppearance.MouseOverBackColor = cor
        btOpcional02.FlatAppearance.MouseOverBackColor = cor
        btOpcional03.FlatAppearance.MouseOverBackColor = cor
        btOpcional04.FlatAppearance.MouseOverBackColor = cor
        btOpcional05.FlatAppearance.MouseOverBackColor = cor
        btOpcional06.FlatAppearance.MouseOverBackColor = cor
        btOpcional07.FlatAppearance.MouseOverBackColor = cor
        btOpcional08.FlatAppearance.MouseOverBackColor = cor
        btOpcional09.FlatAppearance.MouseOverBackColor = cor
        btOpcional10.FlatAppearance.MouseOverBackColor = cor

    End Sub

    ''' <summary>
    ''' Builds the module list in two passes over REGAPP. The first pass decides which modules the
    ''' user may open and adds a tray-menu item for each released fixed module. The second pass
    ''' gives each released optional module whose executable exists the next free optional button
    ''' and a menu item, and disables the buttons of unreleased fixed modules. It ends with the Sair
    ''' item.
    ''' </summary>
    Private Sub ListaModulos()

        On Error Resume Next

        Dim bCorpore4RM As Boolean
        Dim iIndexModulo As Int16
        Dim lcIntegracaoCorpore As String = ""

        ' When management option 3 is exactly "1", the module whose number is 9 is withheld even
        ' from users who have access to it.
        CR77Lib.oFAD.CR_fGetOpcaoModulo(SCR_MOD_GERENCIA, 3, lcIntegracaoCorpore)

        If lcIntegracaoCorpore = "1" Then
            bCorpore4RM = True
        Else
            bCorpore4RM = False
        End If

        ' Must run before both loops, which read NroModulo from every slot.
        Call sLoadModulos()

        With CR77LibLogin.HConexLoginAtivo
            .FonteDados = CR77LibLogin.HSIS.BDDSN & ""                'Conexao Ativa
            .CodEmpresa = CR77LibLogin.HSIS.CodEmpresa & ""           'Cadastros Gerais
            ' Prefixing "0" turns a missing value into "0" instead of an empty string. For
            ' example, station 7 gives "07" and user level Nothing gives "0".
            .NroEstacao = (0 & CR77LibLogin.HSIS.NroEstacao)
            .UserID = CR77LibLogin.HSIS.UsrNome & ""
            .UsrNivel = (0 & CR77LibLogin.HSIS.UsrNivel)
        End With

        Dim menuItem As ToolStripMenuItem
        Dim img As Image
        Dim iOpcional As Integer

        With CR77Lib.oSegMgr

            .CR_UserID = CR77LibLogin.HSIS.UsrNome
            .CR_UserSupervisor = CR77LibLogin.HSIS.UsrNivel
            ' Liberado is set for every slot in this pass, because the second loop relies on it.
            For iIndexModulo = 0 To VBLibrary.VB6ArrayMethods.UBound6(CRNavLib.REGAPP, 1)

                ' Somente se o nome de usuário estiver no segurança de nível de
                ' usuário, definir a madeira disponível do módulo.
                If .CR_UsuarioTemAcesso(CR77LibLogin.HSIS.UsrNome, CRNavLib.REGAPP(iIndexModulo).NroModulo) = 1 Then

                    ''se tiver a integracao ativa nao exibe o sistema de ferias
                    If bCorpore4RM And (CRNavLib.REGAPP(iIndexModulo).NroModulo = 9) Then
                        ' This is the only way a module the user has access to ends up not
                        ' released.
                        CRNavLib.REGAPP(iIndexModulo).Liberado = False
                    Else
                        CRNavLib.REGAPP(iIndexModulo).Liberado = True
                        ' Se for um módulo opcional, assim sendo não possui uma opção
                        ' de menu estática, então tem que ser montado e adicionado.

                        If Not CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Opcional Then

                            ' The icon is chosen by slot index, not by module number, so it
                            ' follows the slot order fixed in sLoadModulos.
                            img = BuscaIcone(iIndexModulo)
                            ' The item name is "menuItem_" plus the module number as two digits.
                            ' Number 5 gives "05".Substring(0, 2) = "05", and number 12 gives
                            ' "012".Substring(1, 2) = "12". Tag holds the slot index that
                            ' ContextMenuStrip1_ItemClicked passes to sAbreModulo.
                            menuItem = New ToolStripMenuItem(CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Nome, img, Nothing, "menuItem_" & String.Concat("0", CRNavLib.REGAPP(iIndexModulo).NroModulo.ToString).Substring(CRNavLib.REGAPP(iIndexModulo).NroModulo.ToString.Length - 1, 2))
                            menuItem.Tag = iIndexModulo
                            ContextMenuStrip1.Items.Add(menuItem)

                        End If

                    End If

                Else

                    ' O usuário não possui acesso ao módulo, então estamos excluíndo do programa.

                    CRNavLib.REGAPP(iIndexModulo).Liberado = False

                End If

            Next iIndexModulo

        End With

        ' Verificar se há opcionais no Registro Windows que não tem nome de usuário
        ' com o nível de segurança com acesso ao programa

        iOpcional = 1

        ' Second pass. Released optional modules are shown only when their executable exists under
        ' the install root. Unreleased fixed modules get their button disabled; unreleased
        ' optional modules need nothing, since their buttons start empty.
        For iIndexModulo = 0 To VBLibrary.VB6ArrayMethods.UBound6(CRNavLib.REGAPP, 1)

            If CRNavLib.REGAPP(iIndexModulo).Liberado Then

                ' O módulo pode ser iniciado

                If CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Opcional Then
                    ' Dir6 returning a non-empty name means the module's executable is present
                    ' under the install root. Without it, the module gets neither a button nor a
                    ' menu item.
                    If VBLibrary.VB6Methods.Dir6(CR77LibLogin.HSIS.DiretorioRoot & CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Exec, FileAttribute.Normal) <> "" And CRNavLib.REGAPP(iIndexModulo).Liberado Then

                        'Definir a opção de menu
                        Dim ctrl As Control
                        For Each ctrl In Me.tlpModulosOpcionais.Controls
                            If TypeOf (ctrl) Is Button Then
                                ' A match at index 1 or later catches names such as
                                ' "btOpcional01", where "tOpcional" starts at index 1.
                                If ctrl.Name.IndexOf("tOpcional") > 0 Then
                                    ' A button is taken only when its last two characters equal
                                    ' iOpcional padded to two digits and its text is still empty.
                                    ' iOpcional 3 gives "03" and so picks btOpcional03. Optional
                                    ' modules therefore fill buttons 01, 02 and so on in slot
                                    ' order, and any module past the tenth finds no matching
                                    ' button and gets nothing.
                                    If ctrl.Name.Substring(ctrl.Name.Length - 2) = ("0" & iOpcional).Substring(("0" & iOpcional).Length - 2) And ctrl.Text = "" Then
                                        img = BuscaIcone(iIndexModulo)
                                        ctrl.Text = CRNavLib.REGAPP(iIndexModulo).Titulo
                                        ctrl.Visible = True
                                        CType(ctrl, Button).Image = img
                                        iOpcional = iOpcional + 1
                                        If CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Opcional Then

                                            ' The menu item is created only once a button has been
                                            ' assigned, so the menu never offers an optional
                                            ' module that has no button.
                                            menuItem = New ToolStripMenuItem(CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Nome, img, Nothing, "menuItem_" & String.Concat("0", CRNavLib.REGAPP(iIndexModulo).NroModulo.ToString).Substring(CRNavLib.REGAPP(iIndexModulo).NroModulo.ToString.Length - 1, 2))
                                            menuItem.Tag = iIndexModulo
                                            ContextMenuStrip1.Items.Add(menuItem)

                                        End If
                                        ' Stops scanning once the module has its button, so one
                                        ' module takes one button.
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                    End If

                ' Para desativar não é preciso fazer mais nada, para módulos opcionais
                End If

            Else

                ' Desativar ctrls
                If Not CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Opcional Then

                    ' Only the ten fixed modules listed here have buttons to disable. A module
                    ' number with no case changes nothing.
                    Select Case CRNavLib.REGAPP(iIndexModulo).NroModulo

                        Case SCR_MOD_CADASTROS_GERAIS
                            btCadGer.Enabled = False
                        Case SCR_MOD_CAR_SAL_BEN_BASI
                            btCSB.Enabled = False
                        Case SCR_MOD_REGI_PESS
                            btRegPes.Enabled = False
                        Case SCR_MOD_REMUNERACAO
                            btRemun.Enabled = False
                        Case SCR_MOD_GERENCIA
                            btSisMgr.Enabled = False
                        Case SCR_MOD_GRENCIADOR_REGRAS
                            btRegra.Enabled = False
                        Case SCR_MOD_CONTABILIZACAO
                            btContab.Enabled = False
                        Case SCR_MOD_ROTINA_ANUAIS
                            btRot.Enabled = False
                        Case SCR_MOD_GER_RELATS
                            btGRL.Enabled = False
                        Case SCR_MOD_PROC_LEGAIS
                            btProc.Enabled = False

                    End Select

                End If
                ' Para desativar não é preciso fazer mais nada, para módulos opcionais

            End If

            ' Lets the form repaint between slots while the list is built.
            Application.DoEvents()

        Next iIndexModulo

        ' Exibir o menu de popup

        menuItem = New ToolStripMenuItem("&Sair",
                                         Nothing, Nothing, "menuItem_00")
        ' Tag -1 marks the exit item; ContextMenuStrip1_ItemClicked closes the form for it.
        menuItem.Tag = -1
        ContextMenuStrip1.Items.Add(menuItem)
        ' The handler is attached here and not in the designer, so it is added once for each call
        ' of this method, and sInicializaNavegador makes that call once.
        AddHandler ContextMenuStrip1.ItemClicked, AddressOf ContextMenuStrip1_ItemClicked

        ' Replaces the path that sInicializaNavegador gave App6.HelpFile before this call. The
        ' HelpProvider already created there keeps its own namespace.
        VisualBasic6_Support.App6.HelpFile = CR77LibLogin.HSIS.HelpFile

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Maps slot indices 0–19 to the embedded image of the module in that slot; any other index
    ''' returns Nothing. The result is typed Object and assigned to Image variables by the callers.
    ''' </summary>
    Private Function BuscaIcone(ByVal pIndexModulo As Integer) As Object
        Select Case pIndexModulo
            Case 0
                Return My.Resources.Resources.CRAVC
            Case 1
                Return My.Resources.Resources.CRADC
            Case 2
                Return My.Resources.Resources.CRBEN
            Case 3
                Return My.Resources.Resources.CRCAD
            Case 4
                Return My.Resources.Resources.CRCSB
            Case 5
                Return My.Resources.Resources.CRCTB
            Case 6
                Return My.Resources.Resources.CRCRL
            Case 7
                Return My.Resources.Resources.CRGRL
            Case 8
                Return My.Resources.Resources.CRLDR
            Case 9
                Return My.Resources.Resources.CRMGR
            Case 10
                Return My.Resources.Resources.CRJUD
            Case 11
                Return My.Resources.Resources.CRPSF
            Case 12
                Return My.Resources.Resources.CRPES
            Case 13
                Return My.Resources.Resources.CRREM
            Case 14
                Return My.Resources.Resources.CRROT
            Case 15
                Return My.Resources.Resources.CRRES
            Case 16
                Return My.Resources.Resources.CRTRN
            Case 17
                Return My.Resources.Resources.CRSAU
            Case 18
                Return My.Resources.Resources.CRPTO
            Case 19
                Return My.Resources.Resources.CRIND
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Tag -1 closes the form and a non-negative Tag opens that slot's module. An item whose Tag is
    ''' not numeric does nothing.
    ''' </summary>
    Public Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        If IsNumeric(e.ClickedItem.Tag) And Val(e.ClickedItem.Tag) = -1 Then
            Me.Close()
        ElseIf IsNumeric(e.ClickedItem.Tag) And Val(e.ClickedItem.Tag) >= 0 Then
            sAbreModulo(CInt(e.ClickedItem.Tag))
        End If
    End Sub

    ''' <summary>
    ''' Only a left click restores the window. The form gets ContextMenuStrip2 back and the tray
    ''' icon is hidden until the next minimize to tray.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.ContextMenuStrip = Me.ContextMenuStrip2
            Me.Show()

            NotifyIcon1.Visible = False
            Me.WindowState = FormWindowState.Normal

        End If
    End Sub

#End Region

#Region " Load Module Info "

    ''' <summary>
    ''' Fills the twenty slots with titles and module numbers. The fixed indices used here are the
    ''' same ones hard-coded in the button handlers, in sAbreModuloOpcional and in BuscaIcone, so
    ''' moving a module means changing all four.
    ''' </summary>
    Private Sub sLoadModulos()

        Dim stParamValue As String = ""

        CRNavLib.REGAPP(0).Titulo = "Orçamento de Pessoal"
        CRNavLib.REGAPP(0).NroModulo = SCR_MOD_ORC_PES

        CRNavLib.REGAPP(1).Titulo = "Avaliação de Desempenho"
        CRNavLib.REGAPP(1).NroModulo = SCR_MOD_AVAL_DESEM

        CRNavLib.REGAPP(2).Titulo = "Benefícios Flexíveis"
        CRNavLib.REGAPP(2).NroModulo = SCR_MOD_BEN_FLEX

        CRNavLib.REGAPP(3).Titulo = "Cadastros Gerais"
        CRNavLib.REGAPP(3).NroModulo = SCR_MOD_CADASTROS_GERAIS

        CRNavLib.REGAPP(4).Titulo = "Cargos, Salários e Benefícios Básicos"
        CRNavLib.REGAPP(4).NroModulo = SCR_MOD_CAR_SAL_BEN_BASI

        CRNavLib.REGAPP(5).Titulo = "Contabilização e Rateio"
        CRNavLib.REGAPP(5).NroModulo = SCR_MOD_CONTABILIZACAO

        CRNavLib.REGAPP(6).Titulo = "Currículos"
        CRNavLib.REGAPP(6).NroModulo = SCR_MOD_CURRICULOS

        CRNavLib.REGAPP(7).Titulo = "Gerador de Relatórios"
        CRNavLib.REGAPP(7).NroModulo = SCR_MOD_GER_RELATS

        CRNavLib.REGAPP(8).Titulo = "Gerenciador de Regras"
        CRNavLib.REGAPP(8).NroModulo = SCR_MOD_GRENCIADOR_REGRAS

        CRNavLib.REGAPP(9).Titulo = "Gerenciador do Sistema"
        CRNavLib.REGAPP(9).NroModulo = SCR_MOD_GERENCIA

        CRNavLib.REGAPP(10).Titulo = "Processos Judiciais"
        CRNavLib.REGAPP(10).NroModulo = SCR_MOD_PROCESSOS

        CRNavLib.REGAPP(11).Titulo = "Processos Legais"
        CRNavLib.REGAPP(11).NroModulo = SCR_MOD_PROC_LEGAIS

        CRNavLib.REGAPP(12).Titulo = "Registros de Pessoal"
        CRNavLib.REGAPP(12).NroModulo = SCR_MOD_REGI_PESS

        ' Generic parameter 6 is compared with one fixed code to choose the title of slot 13;
        ' every other value keeps the default title.
        Call CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 6, stParamValue)

        If stParamValue = "CST0042" Then
            CRNavLib.REGAPP(13).Titulo = "Rescisão"
        Else
            CRNavLib.REGAPP(13).Titulo = "Remuneração"
        End If

        CRNavLib.REGAPP(13).NroModulo = SCR_MOD_REMUNERACAO

        CRNavLib.REGAPP(14).Titulo = "Rotinas Anuais e Especiais"
        CRNavLib.REGAPP(14).NroModulo = SCR_MOD_ROTINA_ANUAIS

        CRNavLib.REGAPP(15).Titulo = "Recrutamento e Seleção"
        CRNavLib.REGAPP(15).NroModulo = SCR_MOD_SEL_RECRUT

        CRNavLib.REGAPP(16).Titulo = "Treinamentos"
        CRNavLib.REGAPP(16).NroModulo = SCR_MOD_TREINAMENTO

        CRNavLib.REGAPP(17).Titulo = "Saúde Ocupacional"
        CRNavLib.REGAPP(17).NroModulo = SCR_MOD_SAUDE_OCUP

        CRNavLib.REGAPP(18).Titulo = "Ponto Eletrônico"
        CRNavLib.REGAPP(18).NroModulo = SCR_MOD_CONTROLE_PONTO

        CRNavLib.REGAPP(19).Titulo = "Indicadores de RH"
        CRNavLib.REGAPP(19).NroModulo = SCR_MOD_INDICADORES_RH

    End Sub

    ''' <summary>
    ''' Starts the slot's module unless a module with that name is already running, in which case
    ''' nothing happens. The argument line is " /" followed by the data source, station, user and
    ''' level, each separated by "/", and a trailing "/0". For DSN "BD1", station 3, user "U1" and
    ''' level 2 it is " /BD1/3/U1/2/0".
    ''' </summary>
    Private Sub sAbreModulo(ByVal iIndexModulo As Integer)

        Dim stParamGenericoValue As String = ""

        Try
            If Not CR77LibWAPI.CR_f76Executando(CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Nome) Then

                Dim strConexao As String = " /" & CR77LibLogin.HConexLoginAtivo.FonteDados
                strConexao = strConexao & "/" & CR77LibLogin.HConexLoginAtivo.NroEstacao
                strConexao = strConexao & "/" & CR77LibLogin.HConexLoginAtivo.UserID
                strConexao = strConexao & "/" & CR77LibLogin.HConexLoginAtivo.UsrNivel
                strConexao = strConexao & "/" & "0"

                Dim pStartInfo As ProcessStartInfo

                ' This module has two executables. Global parameter 8 set to 1 or 2 chooses one
                ' directly; any other value asks the user, and Yes picks the first executable.
                If CRNavLib.REGAPP(iIndexModulo).NroModulo = SCR_MOD_PROC_LEGAIS Then

                    stParamGenericoValue = CR77Lib.oModObj.CR_fGetParamGlobalESocial(8)

                    If Val(stParamGenericoValue) = 1 Then
                        pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & "bin" & "\PrvSoc77_2500.exe")
                    ElseIf Val(stParamGenericoValue) = 2 Then
                        pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & "bin" & "\PrvSoc80_3000.exe")
                    Else
                        Dim iEscolha As MsgBoxResult = VBLibrary.VB6Methods.MsgBox6(" A versão de leiaute do eSocial a ser utilizada será a versão (eSocial 2.5)?" & " Caso contrário será utilizada a versão do leiaute (Novo eSocial S-1.0).", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmação de versão eSocial")

                        If iEscolha = MsgBoxResult.Yes Then
                            pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & "bin" & "\PrvSoc77_2500.exe")
                        Else
                            pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & "bin" & "\PrvSoc80_3000.exe")
                        End If
                    End If
                Else
                    ' The path is the install root joined directly to the module's Exec value,
                    ' with no separator added, the same joining ListaModulos uses.
                    pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & CR77Lib.CR_vModulo(CRNavLib.REGAPP(iIndexModulo).NroModulo).Exec)
                End If

                pStartInfo.WindowStyle = ProcessWindowStyle.Maximized
                ' Redirecting standard output and error requires UseShellExecute to be False; with
                ' shell execute on, Process.Start would throw for these settings.
                pStartInfo.UseShellExecute = False
                pStartInfo.Arguments = strConexao
                pStartInfo.RedirectStandardOutput = True
                pStartInfo.RedirectStandardError = True
                llHnd = Process.Start(pStartInfo).Handle

                ' Marks the slot as open. Closing uses this flag to decide which module windows to
                ' close.
                CRNavLib.REGAPP(iIndexModulo).Ativo = True
                Application.DoEvents()

            End If

        Catch ex As Exception
            ' Any failure while building or starting the process is shown with its stack trace,
            ' and Ativo is not set.
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each character of the string, in order, into a new SecureString.
    ''' </summary>
    Private Function ConvertToSecureString(ByVal str As String) As SecureString
        Dim ss As New SecureString
        For Each c As Char In str.ToCharArray()
            ss.AppendChar(c)
        Next
        Return ss
    End Function

    ''' <summary>
    ''' The fixed-module buttons open hard-coded slots: 3, 4, 5, 7, 8, 9, 11, 12, 13 and 14,
    ''' matching the titles set in sLoadModulos.
    ''' </summary>
    Private Sub btCadGer_Click(sender As Object, e As EventArgs) Handles btCadGer.Click
        sAbreModulo(3)
    End Sub

    Private Sub btCSB_Click(sender As Object, e As EventArgs) Handles btCSB.Click
        sAbreModulo(4)
    End Sub

    Private Sub btContab_Click(sender As Object, e As EventArgs) Handles btContab.Click
        sAbreModulo(5)
    End Sub

    Private Sub btGRL_Click(sender As Object, e As EventArgs) Handles btGRL.Click
        sAbreModulo(7)
    End Sub

    Private Sub btRegra_Click(sender As Object, e As EventArgs) Handles btRegra.Click
        sAbreModulo(8)
    End Sub

    Private Sub btSisMgr_Click(sender As Object, e As EventArgs) Handles btSisMgr.Click
        sAbreModulo(9)
    End Sub

    Private Sub btProc_Click(sender As Object, e As EventArgs) Handles btProc.Click
        sAbreModulo(11)
    End Sub

    Private Sub btRegPes_Click(sender As Object, e As EventArgs) Handles btRegPes.Click
        sAbreModulo(12)
    End Sub

    Private Sub btRemun_Click(sender As Object, e As EventArgs) Handles btRemun.Click
        sAbreModulo(13)
    End Sub

    Private Sub btRot_Click(sender As Object, e As EventArgs) Handles btRot.Click
        sAbreModulo(14)
    End Sub

    Private Sub btOpcional01_Click(sender As Object, e As EventArgs) Handles btOpcional01.Click
        sAbreModuloOpcional(sender)
    End Sub

    ''' <summary>
    ''' Optional buttons carry no slot index. The slot is found from words in the title that
    ''' ListaModulos wrote into the button. Each test is separate, so a title containing two of
    ''' these words would open two modules. For example, "Saúde Ocupacional" contains "Ocupacional"
    ''' and opens slot 17.
    ''' </summary>
    Private Sub sAbreModuloOpcional(bt As Button)
        If bt.Text.IndexOf("Orçamento") > -1 Then
            sAbreModulo(0)
        End If
        If bt.Text.IndexOf("Avaliação") > -1 Then
            sAbreModulo(1)
        End If
        If bt.Text.IndexOf("Flexíveis") > -1 Then
            sAbreModulo(2)
        End If
        If bt.Text.IndexOf("Currículos") > -1 Then
            sAbreModulo(6)
        End If
        If bt.Text.IndexOf("Processos") > -1 Then
            sAbreModulo(10)
        End If
        If bt.Text.IndexOf("Recrutamento") > -1 Then
            sAbreModulo(15)
        End If
        If bt.Text.IndexOf("Treinamentos") > -1 Then
            sAbreModulo(16)
        End If
        If bt.Text.IndexOf("Ocupacional") > -1 Then
            sAbreModulo(17)
        End If
        If bt.Text.IndexOf("Ponto") > -1 Then
            sAbreModulo(18)
        End If
        If bt.Text.IndexOf("Indicadores") > -1 Then
            sAbreModulo(19)
        End If
    End Sub

    Private Sub btOpcional02_Click(sender As Object, e As EventArgs) Handles btOpcional02.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional03_Click(sender As Object, e As EventArgs) Handles btOpcional03.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional04_Click(sender As Object, e As EventArgs) Handles btOpcional04.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional05_Click(sender As Object, e As EventArgs) Handles btOpcional05.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional06_Click(sender As Object, e As EventArgs) Handles btOpcional06.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional07_Click(sender As Object, e As EventArgs) Handles btOpcional07.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional08_Click(sender As Object, e As EventArgs) Handles btOpcional08.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional09_Click(sender As Object, e As EventArgs) Handles btOpcional09.Click
        sAbreModuloOpcional(sender)
    End Sub

    Private Sub btOpcional10_Click(sender As Object, e As EventArgs) Handles btOpcional10.Click
        sAbreModuloOpcional(sender)
    End Sub

    ''' <summary>
    ''' The timeout is given in seconds and converted to milliseconds, so 3 becomes 3000.
    ''' </summary>
    Private Sub callBalloonTip(ByVal title As String, ByVal text As String, ByVal seconds As Short)
        Me.NotifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipTitle = title
        Me.NotifyIcon1.BalloonTipText = text
        Me.NotifyIcon1.ShowBalloonTip(seconds * 1000)
    End Sub

    ''' <summary>
    ''' GetProcessesByName includes the current process, so an upper bound above 0 means at least
    ''' two instances. Two running copies give UBound 1 and return True.
    ''' </summary>
    Function PrevInstance() As Boolean
        'If the total number of instances is more than one, return true. Otherwise return false.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            PrevInstance = True
        Else
            PrevInstance = False
        End If
    End Function

    ''' <summary>
    ''' Clicking the tray balloon restores the window the same way a left click on the tray icon
    ''' does.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(sender As Object, e As EventArgs) Handles NotifyIcon1.BalloonTipClicked
        Me.Show()
        Me.ContextMenuStrip = Me.ContextMenuStrip2

        NotifyIcon1.Visible = False
        Me.WindowState = FormWindowState.Normal

    End Sub

    ''' <summary>
    ''' While hidden, the form's menu becomes ContextMenuStrip1, the one holding the module items
    ''' and Sair. Both restore handlers switch it back to ContextMenuStrip2.
    ''' </summary>
    Private Sub MinimizarParaABandejaDoSistemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinimizarParaABandejaDoSistemaToolStripMenuItem.Click
        Me.ContextMenuStrip = Me.ContextMenuStrip1

        NotifyIcon1.Visible = True
        Me.Hide()

        Call callBalloonTip("Humanus 8.0.", "O navegador Humanus continua em execução na bandeja do sistema.", 3)

    End Sub

#End Region
    ''' <summary>
    ''' Reports internet reachability by opening and closing a TCP connection to a public web host
    ''' on port 80. Any exception, such as a DNS or connect failure, gives False.
    ''' </summary>
    Public Shared Function VerificaConexao_TcpSocket() As Boolean

        Try

            Dim cliente As New System.Net.Sockets.TcpClient("www.google.com", 80)
            cliente.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reports whether the FTP server accepts the credentials and lists the Bin folder. Any
    ''' response counts as success, and it is closed in Finally on both success and failure.
    ''' </summary>
    Public Shared Function VerificaConexao_Ftp() As Boolean
        Dim bOK As Boolean = False
        Dim solic As FtpWebRequest

        ' WebRequest.Create returns the FTP subclass because the URL uses the ftp scheme; the
        ' implicit cast to FtpWebRequest relies on that.
        solic = WebRequest.Create(host & remoteBIN)

        Dim resp As FtpWebResponse = Nothing

        Try
            solic.Credentials = New NetworkCredential(user, pwd)
            solic.KeepAlive = True
            solic.UseBinary = True
            solic.Method = WebRequestMethods.Ftp.ListDirectory
            Windows.Forms.Application.DoEvents()
            resp = solic.GetResponse

            bOK = True

        Catch ex As Exception
            bOK = False
        Finally
            If Not (IsNothing(resp)) Then

                resp.Close()

            End If
            solic = Nothing
            resp = Nothing
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' Lists one remote folder with details and returns True at the first file whose local copy is
    ''' missing or older. The name and time of each file are parsed from the listing line. Any
    ''' exception, including a line that does not parse, makes the result False.
    ''' </summary>
    Private Function fExisteAtuArquivosFTP(ByVal pDiretorio As String) As Boolean

        Dim url As String = host & pDiretorio

        Dim resp As FtpWebResponse
        Dim sTxt As String = ""

        Dim sArquivoFTP As String = ""
        Dim dDataArquivoFTP As Date = Nothing
        Dim str As System.IO.Stream
        Dim sTempDate As String = ""
        Dim aTempDate1 As String()
        Dim aTempDate2 As String()
        Dim sr As System.IO.StreamReader

        Dim bArquivoDesatualizado As Boolean = False

        Try
            Windows.Forms.Application.DoEvents()

            Dim solic As FtpWebRequest
            solic = WebRequest.Create(url)

            sTxt = ""

            With solic

                .Credentials = New NetworkCredential(user, pwd)
                .UsePassive = True
                .KeepAlive = True
                .UseBinary = True
                .Method = WebRequestMethods.Ftp.ListDirectoryDetails
                Windows.Forms.Application.DoEvents()
                resp = solic.GetResponse
                str = resp.GetResponseStream
                sr = New System.IO.StreamReader(str)

                Do While Not sr.EndOfStream
                    Windows.Forms.Application.DoEvents()
                    ' Lines whose upper-cased text contains .CNX, RESUMO.TXT, .ZIP, .RAR or .JPG
                    ' anywhere are skipped and never compared.
                    sTxt = sr.ReadLine
                    ''nome do arquivo nas linhas abaixo - retorna o path completo na variavel sTxt
                    If sTxt.ToUpper.IndexOf(".CNX") < 0 And sTxt.ToUpper.IndexOf("RESUMO.TXT") < 0 And sTxt.ToUpper.IndexOf(".ZIP") < 0 And sTxt.ToUpper.IndexOf(".RAR") < 0 And sTxt.ToUpper.IndexOf(".JPG") < 0 Then

                        ''limpa variaveis
                        sArquivoFTP = ""
                        dDataArquivoFTP = Nothing
                        sTempDate = ""

                        ''sTempDate -> 03-16-2011 01:46PM
                        ''posicao 39 da sTxt -> nome do arquivo
                        aTempDate1 = sTxt.Split(New Char() {" "c})
                        ' The listing has two spaces between date and time, so splitting on single
                        ' spaces leaves an empty element 1 and the time in element 2. For
                        ' "03-16-2011  01:46PM", element 0 splits into 03, 16 and 2011, which
                        ' become "16/03/2011 01:46PM". That text is parsed with the current
                        ' culture and formatted to minute precision, the same precision used for
                        ' the local file time.
                        aTempDate2 = aTempDate1(0).Split(New Char() {"-"c})
                        sTempDate = aTempDate2(1) & "/" & aTempDate2(0) & "/" & aTempDate2(2)
                        sTempDate = sTempDate & " " & aTempDate1(2)
                        sTempDate = String.Format("{0:dd/MM/yyyy HH:mm}", CDate(sTempDate))
                        dDataArquivoFTP = CDate(sTempDate)
                        ' The file name is taken from column 39 onward. It is prefixed with the
                        ' local folder from pDiretorio, so "/Bin/" and "App.exe" give
                        ' "Bin/App.exe".
                        sArquivoFTP = pDiretorio.Split(New Char() {"/"c})(1) & "/" & sTxt.Substring(39, sTxt.Length - 39).Trim

                        ''verifica se o arquivo no diretorio do sistema esta com data menor do que
                        ''a data do arquivo do ftp
                        If Me.fArquivoSistemaDesatualizado(sArquivoFTP, dDataArquivoFTP) Then
                            bArquivoDesatualizado = True
                            Exit Do
                        End If

                    End If

                Loop
                sr.Close()
                str.Close()
                resp.Close()
            End With

        Catch ex As Exception
            ' Any failure, whether connection, listing or parsing, reports no update instead of
            ' raising.
            bArquivoDesatualizado = False
        Finally
            If Not (IsNothing(resp)) Then
                resp.Close()
            End If
        End Try

        Return bArquivoDesatualizado

    End Function

    ''' <summary>
    ''' Maps the FTP-relative path to the install root, adding "\" when the root lacks one and
    ''' turning "/" into "\". A missing local file counts as outdated. Otherwise both times are
    ''' compared at minute precision, and only an earlier local time counts. Any exception returns
    ''' False.
    ''' </summary>
    Private Function fArquivoSistemaDesatualizado(ByVal sArquivoFTP As String, _
                                                  ByVal pDataArquivoFTP As Date) As Boolean

        Dim bArquivoDesatualizado As Boolean = False
        Dim sArquivoSist As String = ""
        Dim dDataArquivoSist As Date = Nothing

        Try

            sArquivoSist = CR77LibLogin.HSIS.DiretorioRoot & IIf(Not CR77LibLogin.HSIS.DiretorioRoot.EndsWith("\"), "\", "") & sArquivoFTP.Replace("/", "\")

            dDataArquivoSist = Nothing

            If IO.File.Exists(sArquivoSist) Then

                dDataArquivoSist = CDate(String.Format _
                          ("{0:dd/MM/yyyy HH:mm}", IO.File.GetLastWriteTime(sArquivoSist)))

                ' A result of -1 means the local time is earlier. Local 13:45 against FTP 13:46 is
                ' outdated; equal minutes are not.
                If dDataArquivoSist.CompareTo(pDataArquivoFTP) = -1 Then

                    bArquivoDesatualizado = True

                Else

                    bArquivoDesatualizado = False

                End If

            Else

                bArquivoDesatualizado = True

            End If

        Catch ex As Exception
            bArquivoDesatualizado = False
        End Try

        Return bArquivoDesatualizado

    End Function

    ''' <summary>
    ''' Runs once when the form is first shown. It queues the portal cleanup on a thread-pool
    ''' thread, then checks for updates only when management option 27 is "1" and the user's record
    ''' has AdmAtualizacoes = 1. The check needs the updater executable and both connectivity tests
    ''' to pass, and it scans the remote folders until one reports an outdated file. Option 26 then
    ''' chooses between the in-form panel and a tray balloon.
    ''' </summary>
    Private Sub fNavegadorTile_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'atualização automática
        Dim bExisteAtu As Boolean = False
        Dim bEmailAtu As Boolean = False
        Dim sEmailAuto1 As String = ""
        Dim sEmailAuto2 As String = ""
        Dim sParamGenericoValue As String = ""

        ' Option 26 is read here, outside the Try, because it is needed after the Try to choose
        ' how a found update is announced.
        CR77Lib.oFAD.CR_fGetOpcaoModulo(SCR_MOD_GERENCIA, 26, sEmailAuto1)
        CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 6, sParamGenericoValue)

        Try

            ''verificar se o usuario esta configurado para receber atualizacao por email
            CR77Lib.oFAD.CR_fGetOpcaoModulo(SCR_MOD_GERENCIA, 27, sEmailAuto2)

            ' The user's record is loaded by name. Only a Retorno of 0 lets AdmAtualizacoes
            ' decide; any other result leaves the user not set up to receive updates.
            Dim oUsr As New CRSegMgr80.Usuario
            With oUsr
                .Codigo = CR77LibLogin.HSIS.UsrNome & ""
                .Busca(False)
                If .Retorno = 0 Then
                    bEmailAtu = (.AdmAtualizacoes = 1)
                End If
            End With

            ''rodar email de pendencias portal
            System.Threading.ThreadPool.QueueUserWorkItem(AddressOf CR_sVerificaEmailsPend)

            If sEmailAuto2.Trim = "1" And bEmailAtu Then

                If Not System.IO.File.Exists(CR77LibLogin.HSIS.DiretorioRoot & "Updater\CRAtualizador80.exe") Then

                    MessageBox.Show("Não foi possível iniciar a verificação das atualizações automáticas. Por favor, efetuar atualização manual.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    ' Exit Sub inside the Try leaves Shown entirely, so a failed connectivity test
                    ' shows no notice at all.
                    If Not VerificaConexao_TcpSocket() Then
                        bExisteAtu = False
                        Exit Sub
                    End If

                    If Not VerificaConexao_Ftp() Then
                        bExisteAtu = False
                        Exit Sub
                    End If

                    ' The launcher script is written only when missing. It runs the updater from
                    ' the Updater folder with -update. The Replace collapses the doubled backslash
                    ' produced when the root already ends in one, so "C:\App\" + "\Updater"
                    ' becomes "C:\App\Updater".
                    If Not System.IO.File.Exists(CR77LibLogin.HSIS.DiretorioRoot & "Updater\st.bat") Then
                        Dim writer As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(CR77LibLogin.HSIS.DiretorioRoot & "Updater\st.bat", True)
                        writer.WriteLine("@echo off")
                        writer.WriteLine(("start /b /d """ & CR77LibLogin.HSIS.DiretorioRoot & "\Updater"" CRAtualizador80.exe -update").Replace("\\", "\"))
                        writer.Close()
                    End If

                    ' Folders are checked in the order Bin, Help, Relats, BD, Docs, and the chain
                    ' stops at the first one with an outdated file.
                    bExisteAtu = Me.fExisteAtuArquivosFTP(remoteBIN)

                    If Not bExisteAtu Then
                        bExisteAtu = Me.fExisteAtuArquivosFTP(remoteHelp)
                        If Not bExisteAtu Then
                            bExisteAtu = Me.fExisteAtuArquivosFTP(remoteRelats)
                            If Not bExisteAtu Then
                                bExisteAtu = Me.fExisteAtuArquivosFTP(remoteBD)
                                If Not bExisteAtu Then
                                    bExisteAtu = Me.fExisteAtuArquivosFTP(remoteDocs)
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try


        ' An exception inside the Try is ignored; bExisteAtu then keeps whatever value it last
        ' had.
        If bExisteAtu Then

            If sEmailAuto1.Trim = "1" Then
                Me.pnlAtualizacoes.Visible = True
            Else
                Me.NotifyIconAtu.Text = "Humanus - Existem atualizações do sistema."
                Me.NotifyIconAtu.Icon = My.Resources.Resources.update
                Me.NotifyIconAtu.Visible = True
                Me.NotifyIconAtu.BalloonTipTitle = "Humanus 80"
                Me.NotifyIconAtu.BalloonTipText = "Existem atualizações do sistema." & vbNewLine & "Clique aqui para baixar."

                Me.NotifyIconAtu.BalloonTipIcon = ToolTipIcon.Info
                Me.NotifyIconAtu.ShowBalloonTip(5000)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts the update script and closes the navigator. The script must already exist, since
    ''' Shown creates it. An install root containing "\RUNTIME\" in any letter case only shows a
    ''' warning. mFechaParaAtualizacao is raised before Close, so Closing shuts the modules down
    ''' without asking.
    ''' </summary>
    Private Sub ChamaAtualizador()

        Try

            If CR77LibLogin.HSIS.DiretorioRoot.ToUpper.IndexOf("\RUNTIME\") > -1 Then
                MessageBox.Show("Olá " & Environment.UserName & "!" & vbCrLf & vbCrLf & "Altere o diretório de instalação do sistema para um caminho de testes antes de continuar a validação do atualizador.", "ATENÇÃO PROGRAMADOR!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Not System.IO.File.Exists(CR77LibLogin.HSIS.DiretorioRoot & "Updater\st.bat") Then
                Exit Sub
            End If

            Dim pStartInfo As ProcessStartInfo

            pStartInfo = New System.Diagnostics.ProcessStartInfo(CR77LibLogin.HSIS.DiretorioRoot & "Updater\st.bat")
            pStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            ' Shell execute is what lets a .bat file be started directly, and it requires both
            ' redirect flags to be False.
            pStartInfo.UseShellExecute = True
            pStartInfo.Arguments = ""
            pStartInfo.RedirectStandardOutput = False
            pStartInfo.RedirectStandardError = False
            llHnd = Process.Start(pStartInfo).Handle

            mFechaParaAtualizacao = True
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The balloon, a click on the update tray icon and the in-form link all lead to the same
    ''' ChamaAtualizador call.
    ''' </summary>
    Private Sub NotifyIconAtu_BalloonTipClicked(sender As Object, e As EventArgs) Handles NotifyIconAtu.BalloonTipClicked
        Call Me.ChamaAtualizador()
    End Sub

    Private Sub NotifyIconAtu_Click(sender As Object, e As EventArgs) Handles NotifyIconAtu.Click
        Call Me.ChamaAtualizador()
    End Sub

    Private Sub btnFechaAtualizacoes_Click(sender As Object, e As EventArgs) Handles btnFechaAtualizacoes.Click
        Me.pnlAtualizacoes.Visible = False
    End Sub

    Private Sub lnkBaixarAtualizacoes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBaixarAtualizacoes.LinkClicked
        Me.ChamaAtualizador()
    End Sub

#Region "verifica emails portal"

    ''' <summary>
    ''' Runs on a thread-pool thread started from Shown. The outer loop walks rotina numbers 1 to 24
    ''' and skips some of them when a table or column check fails. For each pass that is not
    ''' skipped, and only when CustomID equals one fixed code, the inner loop runs its deletes. The
    ''' inner loop does not use iRotina, so every pass that is not skipped runs the same set of
    ''' deletes. Any exception ends the whole run silently.
    ''' </summary>
    Private Sub sVerificaEmailsPortal()

        Dim iRotina As Int16 = 0

        Try
            For iRotina = 1 To 24

                Select Case iRotina

                    Case 7

                        ' Each check passes a table name and a column argument. A False result
                        ' skips this rotina number before the inner loop runs.
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_CST_CRL_HIST_PROFISSIONAL", "*")) Then
                            Continue For
                        End If

                    Case 8

                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_CST_DIVULGACOES_TEC", "*")) Then
                            Continue For
                        End If

                    Case 16
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_SOLIC_ALTERACAO_SALARIO", "*")) Then
                            Continue For
                        End If

                    Case 17
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_SOLIC_ALTERACAO_HORARIO", "*")) Then
                            Continue For
                        End If

                    Case 18
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_ADC_COMPETENCIA_ITEM", "*")) Then
                            Continue For
                        End If

                    Case 19
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_REM_SOLICITACAO_ADTO13", "*")) Then
                            Continue For
                        End If

                    Case 20
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_SOLICITACAO_DEPEND", "*")) Then
                            Continue For
                        End If

                    Case 21
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_SOLICITACAO_BENEF", "*")) Then
                            Continue For
                        End If

                    Case 22
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_TRN_SOLIC_TREIN", "*")) Then
                            Continue For
                        End If

                    Case 23
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_PESSOA_ESTCIVIL", "*")) Then
                            Continue For
                        End If

                    Case 24
                        If Not (CR77Lib.oModObj.CR_f77ExisteColunaTabela("WEB_CPA_AFD_TR3", "PendenteAprovGestor")) Then
                            Continue For
                        End If

                End Select

                Dim ssql As String = ""
                Dim sTable As String = ""
                Dim sKey As String = ""

                If CR77LibLogin.HSIS.CustomID = "CST0222" Then

                    ' The key column defaults to CodPessoa unless a case overrides it. Cases 12,
                    ' 15 and 22, and any other number, leave the table empty, and nothing is
                    ' deleted for them.
                    For ctr As Int16 = 1 To 24
                        sKey = "CodPessoa"
                        Select Case ctr
                            Case 1
                                sTable = "WEB_PESSOA_DADO"
                            Case 2
                                sTable = "WEB_PESSOA_ENDERECO"
                            Case 3
                                sTable = "WEB_PESSOA_FOTO1"
                            Case 4
                                sTable = "WEB_CRL_CURSO"
                            Case 5
                                sTable = "WEB_CRL_FORMACAO_ESCOLAR"
                            Case 6
                                sTable = "WEB_CRL_EXPERIENCIA"
                            Case 7
                                sTable = "WEB_CST_CRL_HIST_PROFISSIONAL"
                            Case 8
                                sTable = "WEB_CST_DIVULGACOES_TEC"
                            Case 9
                                sTable = "WEB_CRL_OUTRA_EXPERIENCIA"
                            Case 10
                                sTable = "WEB_CST_IDIOMAS"
                            Case 11
                                sTable = "WEB_PROGRAMACAO_FERIAS"
                                sKey = "prfCodPessoa"
                            Case 12
                                sTable = ""
                            Case 13
                                sTable = "WEB_PES_SOLICITACAO_MOVIMENTO"
                                sKey = "CodSolicitante"
                            Case 14
                                sTable = "WEB_REM_SOLICITACAO_RESCISAO"
                                sKey = "CodSolicitante"
                            Case 15
                                sTable = ""
                            Case 16
                                sTable = "WEB_SOLIC_ALTERACAO_SALARIO"
                                sKey = "sasCodRequisitante"
                            Case 17
                                sTable = "WEB_SOLIC_ALTERACAO_HORARIO"
                                sKey = "sahCodPes"
                            Case 18
                                sTable = "WEB_ADC_COMPETENCIA_ITEM"
                                sKey = "CodRequisitante"
                            Case 19
                                sTable = "WEB_REM_SOLICITACAO_ADTO13"
                                sKey = "CodSolicitante"
                            Case 20
                                sTable = "WEB_SOLICITACAO_DEPEND"
                                sKey = "CodSolicitante"
                            Case 21
                                sTable = "WEB_SOLICITACAO_BENEF"
                                sKey = "CodSolicitante"
                            Case 22
                                sTable = ""
                            Case 23
                                sTable = "WEB_PESSOA_ESTCIVIL"
                            Case 24
                                sTable = "WEB_CPA_IMAGEM_PONTO"
                            Case Else
                                sTable = ""
                        End Select

                        If sTable.Trim <> "" Then

                            ' This first delete always targets status rows with rotina 2 and no
                            ' approval date whose person's last situation in MATRICULA_EXTERNA is
                            ' '3'. The LEFT JOIN to the current table adds no filter, so the same
                            ' rows are hit whatever ctr is.
                            ssql = " DELETE W1 FROM WEB_APROVACAO_STATUS W1 "
                            ssql &= " INNER JOIN MATRICULA_EXTERNA MTE ON (W1.CodPessoaRequisitado = MTE.mteCodPessoa) "
                            ssql &= String.Format(" LEFT JOIN {0} WTAux ON (W1.CodPessoaRequisitado = WTAux.{1}) ", sTable, sKey)
                            ssql &= " WHERE W1.rotina = 2 and W1.DataAprov is NULL and MTE.mteUltSituacao = '3' "

                            CR77LibLogin.HSIS.BDConexao.Execute(ssql)

                            ' Anti-join: removes rows from the current table whose key has no
                            ' status row for rotina ctr. For ctr 11, rows of
                            ' WEB_PROGRAMACAO_FERIAS whose prfCodPessoa has no rotina 11 status
                            ' are deleted.
                            ssql = String.Format(" DELETE WTAUX FROM {0} WTAUX ", sTable)
                            ssql &= String.Format(" LEFT JOIN WEB_APROVACAO_STATUS W1 ON (W1.CODPESSOAREQUISITADO = WTAUX.{0} AND W1.Rotina = {1}) ", sKey, ctr)
                            ssql &= " WHERE W1.ROTINA IS NULL"

                            CR77LibLogin.HSIS.BDConexao.Execute(ssql)
                        End If

                    Next
                End If
            Next


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The aviso code is "10" followed by the rotina number as text, so rotina 5 gives 105 and
    ''' rotina 12 gives 1012. Returns True when a row for that person and code already carries
    ''' today's date, formatted for the active database class. An error shows a message and returns
    ''' False.
    ''' </summary>
    Private Function fEmailEnviadoPortal(pIUP As Long, pRotinaPortal As Int16) As Boolean

        Dim oRecordset As ADODB.Recordset
        Dim sSql As String
        Dim lnReturn As Boolean = False

        Try

            sSql = "SELECT * FROM EML_AVISO "
            sSql = sSql & "WHERE emlCodPessoa = " & pIUP
            sSql = sSql & " AND emlCodAviso = 10" & pRotinaPortal
            sSql = sSql & " AND emlDataEnvio = " & CR77Lib.oLib.CR_fFormatData(Today, CR77LibLogin.HSIS.BDClasse)

            oRecordset = CR77LibLogin.HSIS.BDConexao.Execute(sSql, , 0)

            If Not oRecordset.EOF Then
                lnReturn = True
            End If

        Catch ex As Exception
            VBLibrary.VB6Methods.MsgBox6(Err.Number & "-" & ex.Message, MsgBoxStyle.Critical, "Erro")
        Finally
            ' oRecordset is still Nothing when Execute throws, so the test keeps Finally from
            ' calling Close on Nothing.
            If Not oRecordset Is Nothing Then
                oRecordset.Close()
            End If
        End Try

        Return lnReturn

    End Function

    ''' <summary>
    ''' Deletes every earlier row for the person and aviso code, then inserts one row dated today.
    ''' That is the row fEmailEnviadoPortal looks for. The code is built the same way: "10" followed
    ''' by the rotina number.
    ''' </summary>
    Public Sub GravaEmailEnviadoPortal(pIUP As Long, pRotinaPortal As Int16)

        Dim sSql As String

        Try

            sSql = "DELETE FROM EML_AVISO WHERE "
            sSql = sSql & " emlCodPessoa = " & pIUP
            sSql = sSql & " AND emlCodAviso = 10" & pRotinaPortal

            CR77LibLogin.HSIS.BDConexao.Execute(sSql)

            sSql = "INSERT INTO EML_AVISO ( "
            sSql &= "emlCodPessoa, emlCodAviso, emlDataEnvio) "
            sSql &= "VALUES ( "
            sSql = sSql & pIUP & ","
            sSql = sSql & "10" & pRotinaPortal & " ,"
            sSql = sSql & CR77Lib.oLib.CR_fFormatData(Today, CR77LibLogin.HSIS.BDClasse) & ")"

            CR77LibLogin.HSIS.BDConexao.Execute(sSql)

        Catch ex As Exception
            VBLibrary.VB6Methods.MsgBox6(Err.Number & "-" & ex.Message, MsgBoxStyle.Critical, "Erro")
        End Try

    End Sub

    ''' <summary>
    ''' Returns an HAgente filled from the person's name and e-mail. When no row matches, the agent
    ''' keeps its default values. After an error the message is shown and the function returns
    ''' Nothing, because no Return is reached.
    ''' </summary>
    Public Function BuscaAgenteEmail(pIUP As Long) As HAgente

        Dim oRecordset As ADODB.Recordset
        Dim lcSQL As String

        Try

            Dim lcoAgent As New HAgente

            lcSQL = "Select pesNomeExtenso, pesEmail "
            lcSQL &= " FROM PESSOA_PESS"
            lcSQL = lcSQL & " WHERE pesCodPessoa =" & pIUP
            oRecordset = CR77LibLogin.HSIS.BDConexao.Execute(lcSQL, , 0)

            If Not oRecordset.EOF Then
                ' Prefixing "" turns a DBNull field into an empty string instead of raising a
                ' conversion error.
                lcoAgent.Nome = "" & oRecordset.Fields("pesNomeExtenso").Value
                lcoAgent.Email = "" & oRecordset.Fields("pesEmail").Value
            End If

            Return lcoAgent

        Catch ex As Exception
            VBLibrary.VB6Methods.MsgBox6(Err.Number & "-" & ex.Message, MsgBoxStyle.Critical, "Erro")
        Finally
            If Not oRecordset Is Nothing Then
                oRecordset.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds an HTML notice about a pending approval and queues it for the approver. Nothing is
    ''' sent when the approver has no e-mail, yet the result is still 0. Any exception returns 1,
    ''' including a Nothing agent or an empty external number.
    ''' </summary>
    Public Function MandaEmail80(pCodEmpresa As String,
                               pEstacao As Long,
                               pEmpNome As String,
                               pIUP As Long,
                               pAprovacaoStatus As HAprovacaoStatus,
                               pLink As String) As Integer
        Dim lcMsg As String = ""
        Dim sFicha As String = ""
        Dim oAgente As New HAgente
        Dim sNomeColaborador As String = ""

        Try

            sNomeColaborador = CR77Lib.oModObj.CR_fGetNomePessoa(pIUP) & ""

            ' CLng drops leading zeros from the external number, so "00123" and a collaborator
            ' name give "123 - Name". An empty number makes CLng throw, and the method returns 1.
            sFicha = CLng("" & CR77Lib.oModObj.CR_fGetMatrExterna(pIUP)) & " - " & sNomeColaborador

            oAgente = BuscaAgenteEmail(pAprovacaoStatus.CodPessoaAprov)

            With pAprovacaoStatus
                If oAgente.Email.Trim <> "" Then
                    lcMsg = "<p><i>Portal do Humanus® - Esta é uma mensagem automática, favor não responder.</i></p><br>"
                    lcMsg = lcMsg & "Rotina pendente de aprovação: " & .RotinaDesc & "<br>"
                    lcMsg = lcMsg & "<p>Colaborador:<br>"
                    lcMsg = lcMsg & "Matr.: <font color=""blue"">" & sFicha & "</font><br>"
                    lcMsg = lcMsg & "Data solicitação: <font color=""blue"">" & String.Format("{0:dd/MM/yyyy}", .DataEnvio) & "</font><br>"

                    ' The portal link line is added only when a link is given.
                    If pLink.Trim <> "" Then
                        lcMsg = lcMsg & "<br>Acesse agora: "
                        lcMsg = lcMsg & "<a href = " & pLink & " > Portal Humanus</a><br>"
                    End If

                    lcMsg = lcMsg & "</p>"

                    Call WCSendEmail80(pCodEmpresa,
                                     pEstacao,
                                     pEmpNome,
                                     oAgente.Email,
                                     "Aviso de Pendências de Aprovação <Mensagem automática>",
                                     lcMsg)

                End If
            End With

            Return 0

        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Puts the message in the mail queue kept by HMailLib over the session's connection; it is not
    ''' sent directly. Errors are rethrown, so MandaEmail80 turns them into its return value 1.
    ''' </summary>
    Public Sub WCSendEmail80(pCodEmpresa As String,
                             pEstacao As Long,
                             pNomeEmpresa As String,
                             pEmailDestinatario As String,
                             pAssunto As String,
                             pConteudo As String,
                             Optional pAnexo As String = "")
        Try
            Dim oEmailWrapper As New HMailLlib.HMailLib(CR77LibLogin.HSIS.BDConexao)

            oEmailWrapper.AdicionarNaFilaEnvio(pCodEmpresa, pEstacao, pNomeEmpresa, pEmailDestinatario,
                                               pAssunto, pConteudo, 10, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Parameterless entry point handed to ThreadPool.QueueUserWorkItem. VB's relaxed delegate
    ''' conversion lets a Sub with no parameters stand in for the WaitCallback that takes one object
    ''' argument.
    ''' </summary>
    Private Sub CR_sVerificaEmailsPend()
        On Error Resume Next

        Call sVerificaEmailsPortal()

    End Sub

End Class
