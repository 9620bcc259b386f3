' Stand-in for the maker's update server: a small FTP server that serves one folder on 127.0.0.1,
' port 21, to one user, with MS-DOS style listings. Usage: FtpServer.exe <folder> <user> <password>
Module FtpServer
    Private mRaiz As String
    Private mUsuario As String
    Private mSenha As String

    Sub Main(args As String())
        mRaiz = Path.GetFullPath(args(0))
        mUsuario = args(1)
        mSenha = args(2)
        Dim escuta As New TcpListener(IPAddress.Loopback, 21)
        escuta.Start()
        Console.WriteLine("FTP em 127.0.0.1:21 servindo " & mRaiz)
        Do
            Dim cliente = escuta.AcceptTcpClient()
            Call New Threading.Thread(Sub() Atende(cliente)) With {.IsBackground = True}.Start()
        Loop
    End Sub

    Private Sub Atende(cliente As TcpClient)
        Using cliente
            Dim leitor As New StreamReader(cliente.GetStream())
            Dim escritor As New StreamWriter(cliente.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim dados As TcpListener = Nothing
            Dim atual = "/"
            Dim logado = False
            Dim usuario = ""
            escritor.WriteLine("220 Pronto")
            Do
                Dim linha = leitor.ReadLine()
                If linha Is Nothing Then Exit Do
                Dim partes = linha.Split(New Char() {" "c}, 2)
                Dim comando = partes(0).ToUpperInvariant()
                Dim arg = If(partes.Length > 1, partes(1), "")
                Console.WriteLine(If(comando = "PASS", "PASS ***", linha))
                If Not logado And comando <> "USER" And comando <> "PASS" And comando <> "QUIT" Then
                    escritor.WriteLine("530 Faça o login")
                    Continue Do
                End If
                ' Only USER, PASS, PWD, CWD, TYPE, PASV, LIST, NLST and QUIT are answered; RETR,
                ' PORT and every other command get 502, so folders can be listed but files cannot
                ' be downloaded. TYPE replies 200 to any argument and changes nothing.
                Select Case comando
                    Case "USER"
                        usuario = arg
                        escritor.WriteLine("331 Senha")
                    Case "PASS"
                        logado = usuario = mUsuario And arg = mSenha
                        escritor.WriteLine(If(logado, "230 Conectado", "530 Usuário ou senha inválidos"))
                    Case "PWD"
                        escritor.WriteLine("257 """ & atual & """")
                    Case "CWD"
                        Dim destino = Combina(atual, arg)
                        If Directory.Exists(Local(destino)) Then
                            atual = destino
                            escritor.WriteLine("250 OK")
                        Else
                            escritor.WriteLine("550 Pasta inexistente")
                        End If
                    Case "TYPE"
                        escritor.WriteLine("200 OK")
                    Case "PASV"
                        dados = New TcpListener(IPAddress.Loopback, 0)
                        dados.Start()
                        Dim porta = CType(dados.LocalEndpoint, IPEndPoint).Port
                        escritor.WriteLine("227 Passivo (127,0,0,1," & (porta \ 256) & "," & (porta Mod 256) & ")")
                    Case "LIST", "NLST"
                        Dim pasta = Local(Combina(atual, arg))
                        If dados Is Nothing Or Not Directory.Exists(pasta) Then
                            escritor.WriteLine("550 Pasta inexistente")
                            Continue Do
                        End If
                        escritor.WriteLine("150 Listagem")
                        Using conexao = dados.AcceptTcpClient(), saida As New StreamWriter(conexao.GetStream()) With {.NewLine = vbCrLf}
                            For Each item In New DirectoryInfo(pasta).GetFileSystemInfos()
                                saida.WriteLine(If(comando = "NLST", item.Name, LinhaDos(item)))
                            Next
                        End Using
                        dados.Stop()
                        dados = Nothing
                        escritor.WriteLine("226 Fim da listagem")
                    Case "QUIT"
                        escritor.WriteLine("221 Até logo")
                        Exit Do
                    Case Else
                        escritor.WriteLine("502 Comando não implementado")
                End Select
            Loop
        End Using
    End Sub

    ''' <summary>"MM-dd-yyyy  hh:mmtt", then the size or &lt;DIR&gt;, and the name from column 39.</summary>
    Private Function LinhaDos(item As FileSystemInfo) As String
        Dim tamanho = If(TypeOf item Is DirectoryInfo, "<DIR>".PadRight(14), CType(item, FileInfo).Length.ToString().PadLeft(14))
        Return item.LastWriteTime.ToString("MM-dd-yyyy  hh:mmtt", Globalization.CultureInfo.InvariantCulture) & "     " & tamanho & " " & item.Name
    End Function

    Private Function Combina(atual As String, arg As String) As String
        If arg = "" Then Return atual
        Dim caminho = If(arg.StartsWith("/"), arg, atual.TrimEnd("/"c) & "/" & arg)
        Return "/" & caminho.Trim("/"c)
    End Function

    Private Function Local(caminho As String) As String
        Return Path.Combine(mRaiz, caminho.TrimStart("/"c))
    End Function
End Module
