' Stand-in for the maker's CR77LibLogin module: settings, database connection and a plain sign-in.
Imports System.Configuration

Public Structure TD_Sistema
    Public VERSAO As String
    Public NroModulo As Integer
    Public DiretorioRoot As String
    Public BDConexao As ADODB.Connection
    Public BDClasse As String
    Public BDCnxString As String
    Public BDDSN As String
    Public UsrNome As String
    Public UsrNomeNivel As String
    Public UsrNivel As Integer
    Public CodEmpresa As String
    Public NroEstacao As Integer
    Public HelpFile As String
    Public CustomID As String
End Structure

Public Structure TD_ConexLogin
    Public FonteDados As String
    Public CodEmpresa As String
    Public NroEstacao As Integer
    Public UserID As String
    Public UsrNivel As Integer
End Structure

Public Module CR77LibLogin
    Public HSIS As TD_Sistema
    Public HConexLoginAtivo As TD_ConexLogin

    ' The confirm flag that the command line's "@@" gives to CR_f77AbreConexao; the session row keeps it.
    Private mConfirmaEncModulo As Boolean
    Private mCodSessao As Long

    ''' <summary>Reads the installation folder, DSN, database class, connection string and station from the settings file.</summary>
    Public Function CR_f77BuscaConfiguracao() As Boolean
        Dim cfg = ConfigurationManager.AppSettings
        HSIS.DiretorioRoot = cfg("DiretorioRoot")
        HSIS.BDDSN = cfg("DSN")
        HSIS.BDClasse = cfg("BDClasse")
        HSIS.BDCnxString = cfg("BDCnxString")
        If String.IsNullOrEmpty(HSIS.DiretorioRoot) Or String.IsNullOrEmpty(HSIS.BDCnxString) Or Not IsNumeric(cfg("NroEstacao")) Then Return False
        If Not HSIS.DiretorioRoot.EndsWith(IO.Path.DirectorySeparatorChar) Then HSIS.DiretorioRoot &= IO.Path.DirectorySeparatorChar
        HSIS.NroEstacao = CInt(cfg("NroEstacao"))
        Return True
    End Function

    Public Function CR_f77AbreConexao(pTipo As Integer, pLoginOK As Boolean, pModo As Integer, pConfirmaEncModulo As Boolean, pDiretorio As String, ByRef pNomeBanco As String) As Boolean
        mConfirmaEncModulo = pConfirmaEncModulo
        Try
            HSIS.BDConexao = New ADODB.Connection
            HSIS.BDConexao.Open(HSIS.BDCnxString)
            pNomeBanco = HSIS.BDDSN
            Return True
        Catch ex As Exception
            MessageBox.Show("Não foi possível conectar ao banco de dados " & HSIS.BDDSN & ": " & ex.Message, "Conexão", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>The user named on the command line, or asked for when there is none, must stand in the users table.</summary>
    Public Function CR_f77Login(pTrocaUsuario As Boolean, ByRef pOpenAtivado As Boolean, pUsuario As String) As Boolean
        Try
            If Trim(pUsuario) = "" Then pUsuario = InputBox("Usuário:", "Login")
            If Trim(pUsuario) = "" Then Return False
            Dim rs = CR77Lib.Consulta("SELECT usuCodigo, usuNome, usuNivel, usuCodEmpresa FROM USUARIO WHERE usuCodigo = @p0", Trim(pUsuario))
            If rs.EOF Then Return False
            HSIS.UsrNome = rs.Fields("usuCodigo").Value
            HSIS.UsrNomeNivel = rs.Fields("usuNome").Value
            HSIS.UsrNivel = rs.Fields("usuNivel").Value
            HSIS.CodEmpresa = "" & rs.Fields("usuCodEmpresa").Value
            CR77Lib.oFAD.CR_fGetParamGEF(0, "", 0, 6, HSIS.CustomID)
            rs = CR77Lib.Consulta("INSERT INTO SESSAO (sesUsuario, sesEstacao, sesConfirmaEnc, sesInicio) VALUES (@p0, @p1, @p2, NOW()); SELECT LAST_INSERT_ID() AS id", HSIS.UsrNome, HSIS.NroEstacao, mConfirmaEncModulo)
            mCodSessao = rs.Fields("id").Value
            pOpenAtivado = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub CR_s77LogOut()
        Try
            CR77Lib.Consulta("UPDATE SESSAO SET sesFim = NOW() WHERE sesCodigo = @p0", mCodSessao)
            HSIS.BDConexao.Close()
        Catch ex As Exception
        End Try
    End Sub
End Module
