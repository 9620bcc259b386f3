Imports System.Globalization

''' <summary>The update check against the FTP stand-in, the updater and the panel.</summary>
Public Class AtualizacaoTests
    Inherits TesteSessao

    ''' <summary>
    ''' Field initializers run after the base constructor, so Pasta is already this test's folder
    ''' when Remoto is derived from it.
    ''' </summary>
    Private ReadOnly Nav As fNavegadorTile = NovoNavegador()
    Private ReadOnly Servidor As Process
    Private ReadOnly Remoto As String = Pasta & "ftp/"

    Public Sub New()
        For Each remota In {"Bin", "Help", "Relats", "BD", "Docs"}
            IO.Directory.CreateDirectory(Remoto & remota)
        Next
        ' The server's tree holds the five folders and a single file, Bin/CRCAD80.exe.
        IO.File.WriteAllText(Remoto & "Bin/CRCAD80.exe", "novo")
        Servidor = Process.Start(New ProcessStartInfo("mono", String.Join(" ", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FtpServer.exe"), Remoto, "YOUR_FTP_USER", "YOUR_FTP_PASSWORD")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading one line blocks until the server writes its first output, so no check runs
        ' before that.
        Servidor.StandardOutput.ReadLine()
        IO.Directory.CreateDirectory(Pasta & "Updater")
        ' The flag is set for ADMIN here; Dispose puts it back to 0 for every user.
        Consulta("UPDATE USUARIO SET usuAdmAtualizacoes = 1 WHERE usuCodigo = 'ADMIN'")
        Nav.Show()
        Opcao(27, "1")
    End Sub

    Public Overrides Sub Dispose()
        ' The base disposal stops the dialog timer first; the server process ends with the test.
        MyBase.Dispose()
        Servidor.Kill()
        Nav.Dispose()
        Consulta("UPDATE USUARIO SET usuAdmAtualizacoes = 0")
    End Sub

    ''' <summary>Shown again, as a user of the Brazilian culture that the listing's dates are read in.</summary>
    Private Sub Verifica()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
        ' The Shown handler is called directly instead of showing the form again.
        Chama(Nav, "fNavegadorTile_Shown", Nav, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub AtualizacaoNoPainel()
        ' With option 26 set and an updater present, the check opens the panel and writes the
        ' script st.bat.
        Opcao(26, "1")
        IO.File.WriteAllText(Pasta & "Updater/CRAtualizador80.exe", "")
        Verifica()
        Assert.True(Nav.pnlAtualizacoes.Visible)
        Assert.True(IO.File.Exists(Pasta & "Updater/st.bat"))
        Nav.btnFechaAtualizacoes.PerformClick()
        Assert.False(Nav.pnlAtualizacoes.Visible)
    End Sub

    <Fact>
    Public Sub SemAtualizadorComArquivosEmDiaOuNaBandeja()
        ' Three cases: without an updater, one warning; with a local copy written just now,
        ' nothing shows; back-dated a day, the tray balloon appears but not the panel.
        Verifica()
        Assert.StartsWith("Aviso: Não foi possível iniciar a verificação", Dialogo.Vistos.Single())

        IO.File.WriteAllText(Pasta & "Updater/CRAtualizador80.exe", "")
        IO.Directory.CreateDirectory(Pasta & "Bin")
        IO.File.WriteAllText(Pasta & "Bin/CRCAD80.exe", "atual")
        Verifica()
        Assert.False(Nav.NotifyIconAtu.Visible Or Nav.pnlAtualizacoes.Visible)

        IO.File.SetLastWriteTime(Pasta & "Bin/CRCAD80.exe", Now.AddDays(-1))
        Verifica()
        Assert.False(Nav.pnlAtualizacoes.Visible)
        Assert.True(Nav.NotifyIconAtu.Visible)
        Assert.StartsWith("Existem atualizações do sistema.", Nav.NotifyIconAtu.BalloonTipText)
    End Sub

    <Fact>
    Public Sub ChamaOAtualizador()
        ' A root of C:\RUNTIME\ brings only the programmer warning; the root is put back before
        ' the later calls.
        HSIS.DiretorioRoot = "C:\RUNTIME\"
        Chama(Nav, "lnkBaixarAtualizacoes_LinkClicked", Nav, Nothing)
        Assert.StartsWith("ATENÇÃO PROGRAMADOR!", Dialogo.Vistos.Single())
        HSIS.DiretorioRoot = Pasta

        Chama(Nav, "NotifyIconAtu_Click", Nav, EventArgs.Empty)
        Assert.False(Nav.IsDisposed)

        ' st.bat becomes a script that records its arguments; login counts as done only for the
        ' balloon click, which runs it with none, closes the form and audits the logout.
        Executavel(Pasta & "Updater/st.bat")
        CRNavLib.gfLoginOK = True
        Chama(Nav, "NotifyIconAtu_BalloonTipClicked", Nav, EventArgs.Empty)
        CRNavLib.gfLoginOK = False
        Assert.Equal("", Argumentos(Pasta & "Updater/st.bat"))
        Assert.True(Nav.IsDisposed)
        ' The only dialog is still the earlier warning.
        Assert.Single(Dialogo.Vistos)
        Assert.Equal("Logout no Navegador", Valor("SELECT audTexto FROM AUDITORIA"))
    End Sub
End Class
