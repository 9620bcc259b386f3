' Starts the module and holds its shared globals and helpers. Main reads the command line, strips
' its prefixes and an @@ suffix, loads the configuration and opens the connection with the login
' and confirmation flags taken from the arguments. The other helpers check the administrator role,
' capture a file's version data and keep the close-confirmation flag under HKLM. That registry
' subkey is built from HSIS.VERSAO, which Main sets.
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Security.Principal

Imports VB = Microsoft.VisualBasic
Module CRNavLib
    Public Const CT_TAMREG As Short = 20

    Public gfLoginOK As Boolean
    'Indica se a empresa optou por exibir a caixa de confirmação ao encerrar o módulo
    Public giConfEncModulo As Short

    ''' <summary>
    ''' Keeps the command line as received, before Main strips prefixes and the @@ suffix from
    ''' gsCommand.
    ''' </summary>
    Public mCmdArguments As String


    ''' <summary>
    ''' Win32 LogonUser; on success the logon token comes back through the ByRef Token argument.
    ''' </summary>
    Public Declare Auto Function LogonUser Lib "advapi32.dll" (ByVal un As String, ByVal domain As String, ByVal pw As String, ByVal LogonType As Integer, ByVal LogonProvider As Integer, ByRef Token As IntPtr) As Boolean

    ''' <summary>
    ''' A VB bound of 20 gives 21 elements, indexes 0 to 20.
    ''' </summary>
    Public REGAPP(20) As TD_RegApp

    Public tokenHandle As New IntPtr(0)
    ''' <summary>
    ''' Returns False when the configuration or connection call reports failure or throws.
    ''' </summary>
    Function Main() As Boolean
        Dim vLoginOK As Boolean
        Dim vConfirmaEncModulo As Boolean
        Dim vNomeBanco As String
        vLoginOK = False
        vNomeBanco = ""

        VisualBasic6_Support.EnsureVB6LibraryInitialization()

        Application.EnableVisualStyles()


        HSIS.VERSAO = VisualBasic6_Support.App6.Major & "." & VisualBasic6_Support.App6.Minor
        HSIS.NroModulo = 14

        gsCommand = Command()
        mCmdArguments = gsCommand
        ' Any non-blank argument counts as a login already done, and this flag goes to
        ' CR_f77AbreConexao.
        If Trim(gsCommand) <> "" Then vLoginOK = True

        ' Keeps only the text after the first backslash: for srv\abc, InStr gives 4 and Len gives
        ' 7, so Right keeps the last 3 characters, abc. The slash step below works the same way.
        If InStr(gsCommand, "\") > 0 Then
            gsCommand = Right(gsCommand, Len(gsCommand) - InStr(gsCommand, "\"))
        End If
        If InStr(gsCommand, "/") > 0 Then
            gsCommand = Right(gsCommand, Len(gsCommand) - InStr(gsCommand, "/"))
        End If
        ' An @@ anywhere turns on close confirmation, but the code always drops the last two
        ' characters, so X@@ becomes X.
        If InStr(gsCommand, "@@") > 0 Then
            gsCommand = Left(gsCommand, Len(gsCommand) - 2)
            vConfirmaEncModulo = True
        End If

        ' The configuration must load before the connection opens, and either failure stops
        ' startup.
        Try
            If Not CR_f77BuscaConfiguracao() Then
                Main = False
                Exit Function
            End If

            If Not CR_f77AbreConexao(0, vLoginOK, 1, vConfirmaEncModulo, HSIS.DiretorioRoot, vNomeBanco) Then
                Main = False
                Exit Function
            End If

        Catch e As Exception
            Main = False
            Exit Function
        End Try

        gfLoginOK = False

        Main = True

    End Function

    Friend Function IsRunAsAdmin() As Boolean
        Dim id As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim p As WindowsPrincipal = New WindowsPrincipal(id)

        If (p.IsInRole(WindowsBuiltInRole.Administrator)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function ConvertToSecureString(ByVal str As String) As Security.SecureString
        Dim secStr As New Security.SecureString
        For Each c As Char In str.ToCharArray
            secStr.AppendChar(c)
        Next
        Return secStr
    End Function

    ''' <summary>
    ''' Fills FileVersion.VERSAO with the size, modification time and version of a file under
    ''' HSIS.DiretorioRoot. The path is a plain concatenation, so any separator must come from the
    ''' arguments. Any error, such as a missing file, returns False, and fields set before the
    ''' failure stay as they are.
    ''' </summary>
    Public Function NAV_CheckVersao(ByVal pProg As String) As Boolean

        On Error GoTo L1
        Dim sFileName As String

        sFileName = HSIS.DiretorioRoot & pProg
        NAV_CheckVersao = True

        With FileVersion.VERSAO
            .Tamanho = FileLen(sFileName)
            .Data = VBLibrary.VB6Methods.Format6(VBLibrary.VB6Methods.FileDateTime6(sFileName), "mm/dd/yyyy hh:mm:ss", 0, 0)
            .VerArq = GetFileVersion(sFileName)
        End With

L0:
        Exit Function

L1:
        NAV_CheckVersao = False
        Resume L0

    End Function

    ''' <summary>
    ''' Mode 0 loads giConfEncModulo from ConfirmaFechamModulo, with "1" giving 1 and anything else
    ''' 0. Mode 1 writes "0" and any other mode writes "1", in both cases only when the flag is 1.
    ''' Errors are skipped.
    ''' </summary>
    Public Sub NAV_sTrataFlagConfirmacao(ByVal pModo As Short)
        'Modos de utilização da procedure:
        '1) para ler o tipo de mensagem de confirmacao ao encerrar modulo.
        'Retorno:giConfEncModulo com o valor de confirmação definida para o módulo (0 - Não exibir / 1 - Exibir)
        '2) para gravar o tipo de mensagem de confirmacao ao encerrar modulo.

        On Error Resume Next
        Dim vValor As String = ""

        Dim vCR_Registry As CRRegMgr80.CRRegistry

        '---prepara objeto registry manager
        vCR_Registry = oRegistry
        vCR_Registry.CR_HKEY = CRRegMgr80.crEnumTipoHKEY.CR_HKLM
        vCR_Registry.CR_PermanentKey = "SOFTWARE"
        vCR_Registry.CR_SubKey = "Humanus\" & HSIS.VERSAO

        If pModo = 0 Then

            vValor = vCR_Registry.CR_LeValor("Aplicativo", "ConfirmaFechamModulo")

            If vValor = "1" Then
                giConfEncModulo = 1
            Else
                giConfEncModulo = 0
            End If
        ElseIf pModo = 1 And giConfEncModulo = 1 Then
            vCR_Registry.CR_GravaValor("Aplicativo", "ConfirmaFechamModulo", "0")
        Else
            If giConfEncModulo = 1 Then
                vCR_Registry.CR_GravaValor("Aplicativo", "ConfirmaFechamModulo", "1")
            End If
        End If
        vCR_Registry = Nothing
    End Sub
End Module
