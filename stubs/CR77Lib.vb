' Stand-in for the maker's shared library CR77Lib: modules, options, parameters, access, messages,
' audit and the licence check, on the tables of stubs/schema.sql.
Imports System.Threading

Public Structure TD_Modulo
    Public Nome As String
    Public Exec As String
    Public Opcional As Boolean
End Structure

Public Module CR77Lib
    Public Const SCR_MOD_ORC_PES As Integer = 1
    Public Const SCR_MOD_AVAL_DESEM As Integer = 2
    Public Const SCR_MOD_BEN_FLEX As Integer = 3
    Public Const SCR_MOD_CADASTROS_GERAIS As Integer = 4
    Public Const SCR_MOD_CAR_SAL_BEN_BASI As Integer = 5
    Public Const SCR_MOD_CONTABILIZACAO As Integer = 6
    Public Const SCR_MOD_CURRICULOS As Integer = 7
    Public Const SCR_MOD_GER_RELATS As Integer = 8
    Public Const SCR_MOD_GRENCIADOR_REGRAS As Integer = 9
    Public Const SCR_MOD_GERENCIA As Integer = 10
    Public Const SCR_MOD_PROCESSOS As Integer = 11
    Public Const SCR_MOD_PROC_LEGAIS As Integer = 12
    Public Const SCR_MOD_REGI_PESS As Integer = 13
    Public Const SCR_MOD_REMUNERACAO As Integer = 15
    Public Const SCR_MOD_ROTINA_ANUAIS As Integer = 16
    Public Const SCR_MOD_SEL_RECRUT As Integer = 17
    Public Const SCR_MOD_TREINAMENTO As Integer = 18
    Public Const SCR_MOD_SAUDE_OCUP As Integer = 19
    Public Const SCR_MOD_CONTROLE_PONTO As Integer = 20
    Public Const SCR_MOD_INDICADORES_RH As Integer = 21

    Public gsCommand As String
    Public oRegistry As New CRRegMgr80.CRRegistry
    ''' <summary>Indexed by module number; filled by CR_f77BootUp.</summary>
    Public CR_vModulo(21) As TD_Modulo

    Public oFAD As New CRFad
    Public oSegMgr As New CRSegMgr
    Public oModObj As New CRModObj
    Public oErr As New CRErr
    Public oAudit As New CRAudit
    Public oLicMgr As New CRLicMgr
    Public oLib As New CRLib

    Friend Function Consulta(pSQL As String, ParamArray pValores() As Object) As ADODB.Recordset
        Return HSIS.BDConexao.ExecuteParams(pSQL, pValores)
    End Function

    ''' <summary>The first column of the first row, or "" when there is none.</summary>
    Friend Function Valor(pSQL As String, ParamArray pValores() As Object) As String
        Try
            Dim rs = Consulta(pSQL, pValores)
            If rs.EOF Then Return ""
            Return "" & rs.Fields(0).Value
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>The licence server's stand-in: it always refuses.</summary>
    Public Function CR_f77VerificaLicenca(pTipo As Integer, pModo As Integer) As Boolean
        MessageBox.Show("Licença de uso não autorizada para esta estação.", "Licença", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Return False
    End Function

    ''' <summary>Loads the module list.</summary>
    Public Function CR_f77BootUp() As Boolean
        Try
            Dim rs = Consulta("SELECT modNro, modNome, modExec, modOpcional FROM MODULO")
            Do While Not rs.EOF
                With CR_vModulo(rs.Fields("modNro").Value)
                    .Nome = rs.Fields("modNome").Value
                    .Exec = rs.Fields("modExec").Value
                    .Opcional = rs.Fields("modOpcional").Value <> 0
                End With
                rs.MoveNext()
            Loop
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Sets the session's help file to pArquivo in the installation's help folder, and gives its path.</summary>
    Public Function CR_f76SetCaminhoAjuda(pArquivo As String) As String
        HSIS.HelpFile = IO.Path.Combine(HSIS.DiretorioRoot, "Help", pArquivo)
        Return HSIS.HelpFile
    End Function

    ''' <summary>Shows the wait message until the thread that it gives is ended; the window belongs to the caller's thread.</summary>
    Public Function CR_sExibeMsg(pTipo As Integer, pTexto As String) As Thread
        Dim frm As New Form With {.Text = pTexto, .Width = 320, .Height = 80, .StartPosition = FormStartPosition.CenterScreen, .ControlBox = False}
        frm.Controls.Add(New Label With {.Text = pTexto, .Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter})
        frm.Show()
        Application.DoEvents()
        Dim thr As New Thread(Sub()
                                  Try
                                      Thread.Sleep(Timeout.Infinite)
                                  Finally
                                      frm.BeginInvoke(New MethodInvoker(AddressOf frm.Close))
                                  End Try
                              End Sub)
        thr.IsBackground = True
        thr.Start()
        Return thr
    End Function
End Module

Public Class CRFad
    Public CR_ClasseBD As String
    Public CR_StrConexao As String

    ''' <summary>1 and the option's value when the module has it set, else 0 and "".</summary>
    Public Function CR_fGetOpcaoModulo(pModulo As Integer, pOpcao As Integer, ByRef pValor As String) As Short
        pValor = Valor("SELECT opmValor FROM OPCAO_MODULO WHERE opmModulo = @p0 AND opmOpcao = @p1", pModulo, pOpcao)
        Return If(pValor = "", 0, 1)
    End Function

    ''' <summary>Generic parameter pNro; the stand-in keeps one set for all companies and groups.</summary>
    Public Function CR_fGetParamGEF(pTipo As Integer, pCodEmpresa As String, pGrupo As Integer, pNro As Integer, ByRef pValor As String) As Short
        pValor = Valor("SELECT pgfValor FROM PARAM_GEF WHERE pgfNro = @p0", pNro)
        Return If(pValor = "", 0, 1)
    End Function
End Class

Public Class CRSegMgr
    Public CR_UserID As String
    Public CR_UserSupervisor As Integer

    Public Function CR_UsuarioTemAcesso(pUsuario As String, pModulo As Integer) As Short
        Return If(Valor("SELECT 1 FROM ACESSO_MODULO WHERE acmUsuario = @p0 AND acmModulo = @p1", pUsuario, pModulo) = "1", 1, 0)
    End Function
End Class

Public Class CRModObj
    Public Function CR_fSistemaInicializado() As Boolean
        Return Valor("SELECT sisInicializado FROM SISTEMA") = "1"
    End Function

    ''' <summary>1 and the user's last access, or 0 when none is recorded.</summary>
    Public Function CR_f77BuscaUltimoAcesso(pUsuario As String, ByRef pData As String, ByRef pHora As String, ByRef pEstacao As String, ByRef pTentativas As String) As Short
        Try
            Dim rs = Consulta("SELECT usuUltAcesso, usuUltEstacao, usuTentativas FROM USUARIO WHERE usuCodigo = @p0 AND usuUltAcesso IS NOT NULL", pUsuario)
            If rs.EOF Then Return 0
            Dim dt As Date = rs.Fields("usuUltAcesso").Value
            pData = dt.ToString("dd/MM/yyyy")
            pHora = dt.ToString("HH:mm:ss")
            pEstacao = "" & rs.Fields("usuUltEstacao").Value
            pTentativas = "" & rs.Fields("usuTentativas").Value
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>pModo 1: 1 while system-change notices are pending, else 0. pModo 2: marks them seen.</summary>
    Public Function CR_fVerifAvisosSistema(pModo As Integer) As Short
        Try
            If pModo = 2 Then
                Consulta("UPDATE AVISO_SISTEMA SET avsVisto = 1 WHERE avsVisto = 0")
                Return 1
            End If
            Return If(Valor("SELECT COUNT(*) FROM AVISO_SISTEMA WHERE avsVisto = 0") = "0", 0, 1)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>pColuna "*" asks whether the table exists.</summary>
    Public Function CR_f77ExisteColunaTabela(pTabela As String, pColuna As String) As Boolean
        Return Valor("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0 AND (@p1 = '*' OR COLUMN_NAME = @p1)", pTabela, pColuna) <> "0"
    End Function

    Public Function CR_fGetNomePessoa(pCodPessoa As Long) As String
        Return Valor("SELECT pesNomeExtenso FROM PESSOA_PESS WHERE pesCodPessoa = @p0", pCodPessoa)
    End Function

    Public Function CR_fGetMatrExterna(pCodPessoa As Long) As String
        Return Valor("SELECT mteMatricula FROM MATRICULA_EXTERNA WHERE mteCodPessoa = @p0", pCodPessoa)
    End Function

    Public Function CR_fGetUltSitPessoa(pCodPessoa As Long) As String
        Return Valor("SELECT mteUltSituacao FROM MATRICULA_EXTERNA WHERE mteCodPessoa = @p0", pCodPessoa)
    End Function

    Public Function CR_fGetParamGlobalESocial(pNro As Integer) As String
        Return Valor("SELECT pseValor FROM PARAM_ESOCIAL WHERE pseNro = @p0", pNro)
    End Function
End Class

Public Class CRErr
    ''' <summary>Shows message pNro and gives the answer (a MsgBoxResult).</summary>
    Public Function CR_Msg(pNro As Integer, pEstilo As Integer, pTitulo As String) As Short
        Return MsgBox(Valor("SELECT msgTexto FROM MENSAGEM WHERE msgNro = @p0", pNro), pEstilo, pTitulo)
    End Function
End Class

Public Class CRAudit
    Public Sub CR_Registra(pTexto As String)
        Try
            Consulta("INSERT INTO AUDITORIA (audUsuario, audEstacao, audDataHora, audTexto) VALUES (@p0, @p1, NOW(), @p2)", HSIS.UsrNome, HSIS.NroEstacao, pTexto)
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>Plain stand-in of the licence manager: it only records a station's logout.</summary>
Public Class CRLicMgr
    Public Sub LogOutEstacao(pEstacao As Integer)
        Try
            Consulta("INSERT INTO ESTACAO_LOGOUT (elgEstacao, elgDataHora) VALUES (@p0, NOW())", pEstacao)
        Catch ex As Exception
        End Try
    End Sub
End Class

Public Class CRLib
    ''' <summary>The SQL literal of a date for the database class.</summary>
    Public Function CR_fFormatData(pData As Date, pClasseBD As String) As String
        Select Case UCase(pClasseBD)
            Case "ORACLE"
                Return "TO_DATE('" & pData.ToString("dd/MM/yyyy") & "', 'DD/MM/YYYY')"
            Case "SQLSERVER"
                Return "'" & pData.ToString("yyyyMMdd") & "'"
            Case Else
                Return "'" & pData.ToString("yyyy-MM-dd") & "'"
        End Select
    End Function
End Class
