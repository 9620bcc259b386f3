Imports System.Reflection

''' <summary>
''' What the start and login would have set, through CRNavLib.Main and the login stand-in, and the
''' means to reach the form's code behind the licence check.
''' </summary>
Public Module Ambiente
    ''' <summary>The installation folder of the running test, new for each.</summary>
    Public Pasta As String

    Public Sub Inicia()
        If HSIS.BDConexao Is Nothing Then Assert.True(CRNavLib.Main())
        For Each tabela In {"OPCAO_MODULO", "PARAM_GEF", "PARAM_ESOCIAL", "AUDITORIA", "ESTACAO_LOGOUT", "EMAIL_FILA", "AVISO_SISTEMA"}
            Consulta("DELETE FROM " & tabela)
        Next
        Consulta("UPDATE SISTEMA SET sisInicializado = 1")
        Consulta("INSERT IGNORE INTO ACESSO_MODULO SELECT 'ADMIN', modNro FROM MODULO")
        CRNavLib.REGAPP = New TD_RegApp(20) {}
        CRNavLib.gfLoginOK = False
        Assert.True(CR77LibLogin.CR_f77Login(False, False, "ADMIN"))
        Assert.True(CR77Lib.CR_f77BootUp())
        Pasta = IO.Path.Combine(IO.Path.GetTempPath(), "crnav-" & Guid.NewGuid().ToString("N")) & "/"
        IO.Directory.CreateDirectory(Pasta & "bin")
        HSIS.DiretorioRoot = Pasta
    End Sub

    ''' <summary>As CR77Lib.Valor, but a failed query fails the test.</summary>
    Public Function Valor(pSQL As String, ParamArray pValores() As Object) As String
        Dim rs = Consulta(pSQL, pValores)
        Return If(rs.EOF, "", "" & rs.Fields(0).Value)
    End Function

    Public Sub Opcao(pOpcao As Integer, pValor As String)
        Consulta("REPLACE INTO OPCAO_MODULO VALUES (@p0, @p1, @p2)", SCR_MOD_GERENCIA, pOpcao, pValor)
    End Sub

    ''' <summary>The navigator with its Load unhooked: the test calls what follows the licence check.</summary>
    Public Function NovoNavegador() As fNavegadorTile
        Dim f As New fNavegadorTile
        GetType(Form).GetEvent("Load").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, "fNavegadorTile_Load"))
        Return f
    End Function

    Public Function Chama(pObjeto As Object, pNome As String, ParamArray pArgs() As Object) As Object
        Return pObjeto.GetType().GetMethod(pNome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pObjeto, pArgs)
    End Function

    ''' <summary>The arguments that the executable was started with, once it has written them.</summary>
    Public Function Argumentos(pCaminho As String) As String
        For i = 1 To 100
            If IO.File.Exists(pCaminho & ".args") AndAlso IO.File.ReadAllText(pCaminho & ".args") <> "" Then Return IO.File.ReadAllText(pCaminho & ".args").Trim()
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function

    ''' <summary>The registry manager, on the key of the confirm flag (mode 0 reads the flag).</summary>
    Public Function Registro() As CRRegMgr80.CRRegistry
        CRNavLib.NAV_sTrataFlagConfirmacao(0)
        Return CR77Lib.oRegistry
    End Function

    Public Sub Campo(pObjeto As Object, pNome As String, pValor As Object)
        pObjeto.GetType().GetField(pNome, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(pObjeto, pValor)
    End Sub

    ''' <summary>An executable that writes its arguments beside it, then runs until it is ended.</summary>
    Public Sub Executavel(pCaminho As String)
        IO.File.WriteAllText(pCaminho, "#!/bin/sh" & vbLf & "echo ""$@"" > ""$0.args""" & vbLf & "sleep 60" & vbLf)
        Process.Start("chmod", "+x " & pCaminho).WaitForExit()
    End Sub
End Module

''' <summary>
''' Answers the message boxes that the code shows, in order (then OK), and keeps their titles and texts.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Vistos As New List(Of String)
    Public ReadOnly Respostas As New Queue(Of DialogResult)
    Private WithEvents mTimer As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub Responde(sender As Object, e As EventArgs) Handles mTimer.Tick
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
            Vistos.Add(f.Text & ": " & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            f.DialogResult = If(Respostas.Count > 0, Respostas.Dequeue(), DialogResult.OK)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class

''' <summary>Every test class starts from the logged-in session, one test at a time.</summary>
<Collection("Sessão")>
Public MustInherit Class TesteSessao
    Implements IDisposable

    Protected ReadOnly Dialogo As New Dialogos

    Public Sub New()
        Ambiente.Inicia()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Dialogo.Dispose()
    End Sub
End Class
