''' <summary>The program's start as a user runs it, mono CRNav.exe with a command line, under the display.</summary>
Public Class InicioTests
    Inherits TesteSessao

    Private ReadOnly SessaoAnterior As String = Valor("SELECT MAX(sesCodigo) FROM SESSAO")

    Private Function Inicia(pComando As String, Optional pPasta As String = Nothing) As Process
        Dim exe = IO.Path.Combine(If(pPasta, AppDomain.CurrentDomain.BaseDirectory), "CRNav.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & pComando) With {.UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(info)
    End Function

    ''' <summary>The X window of that name, once it shows (20 s at most), or "".</summary>
    Private Function Janela(pNome As String) As String
        Dim busca = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --name """ & pNome & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return busca.StandardOutput.ReadToEnd().Trim()
    End Function

    Private Sub Confirma(pJanela As String)
        Process.Start("xdotool", "windowfocus " & pJanela.Split(vbLf)(0) & " key Return").WaitForExit()
    End Sub

    ''' <summary>User, confirm flag and whether it ended, of the session that the start opened.</summary>
    Private Function Sessao() As String
        Return Valor("SELECT CONCAT(sesUsuario, '/', sesConfirmaEnc, '/', sesFim IS NOT NULL) FROM SESSAO WHERE sesCodigo > @p0", SessaoAnterior)
    End Function

    <Fact>
    Public Sub LoginELicencaRecusada()
        Dim programa = Inicia("/ADMIN")
        Dim licenca = Janela("Licen")
        Assert.NotEqual("", licenca)
        Assert.NotEqual("", Janela("Bem-vindo, Administrador"))
        Assert.Equal("ADMIN/0/0", Sessao())
        Confirma(licenca)
        Assert.True(programa.WaitForExit(20000))
        Assert.Equal("ADMIN/0/1", Sessao())
    End Sub

    <Fact>
    Public Sub LinhaDeComando()
        Dim programa = Inicia("x\y/ADMIN@@")
        Dim licenca = Janela("Licen")
        Assert.Equal("ADMIN/1/0", Sessao())
        Confirma(licenca)
        Assert.True(programa.WaitForExit(20000))
    End Sub

    <Fact>
    Public Sub UsuarioDesconhecidoFecha()
        Assert.True(Inicia("/NINGUEM").WaitForExit(20000))
        Assert.Equal("", Sessao())
    End Sub

    <Fact>
    Public Sub BancoInacessivelFechaNoMain()
        Dim copia = Pasta & "bin/"
        For Each arquivo In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            IO.File.Copy(arquivo, copia & IO.Path.GetFileName(arquivo))
        Next
        Dim config = IO.File.ReadAllText(copia & "CRNav.exe.config")
        IO.File.WriteAllText(copia & "CRNav.exe.config", config.Replace("Server=localhost", "Server=localhost;Port=1"))
        Dim programa = Inicia("/ADMIN", copia)
        Confirma(Janela("Conex"))
        Assert.True(programa.WaitForExit(20000))
        Assert.Equal("", Sessao())

        ' A configuration that can't be read closes it as well, before a user is asked for.
        IO.File.WriteAllText(copia & "CRNav.exe.config", config.Replace("</appSettings>", ""))
        programa = Inicia("", copia)
        Assert.True(programa.WaitForExit(20000))
    End Sub
End Class
