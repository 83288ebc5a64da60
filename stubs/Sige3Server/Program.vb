' STAND-IN for the SIGE3 canteen and card server, which can't be had here. It is not SIGE3: a small
' SOAP 1.1 server on 127.0.0.1 answering the operations that BriteRix calls through its two proxies
' (Sige3ws.SIGE3WebService and Sige3ws36.SIGE3WebServiceSoapClient), in the tempuri.org form they
' send. It keeps the records it is sent in memory and answers from them; nothing is written to disk.
' Start: mono Sige3Server.exe <port or http://127.0.0.1:port/> [version, default 3.36.0]
Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly Tns As XNamespace = "http://tempuri.org/"

    ' The records, by the XML type name the proxies give them (WSTurma, WSUtilizador, ...).
    ReadOnly Registos As New Dictionary(Of String, List(Of XElement))
    ReadOnly GruposDoUtilizador As New Dictionary(Of Long, HashSet(Of Long))
    Dim UltimoID As Long = 0
    Dim Versao As String = "3.36.0"

    ' Which record an operation works on, found from a piece of its name; the first piece found wins.
    ReadOnly Tipos As String(,) = {{"RegimeEnsino", "WSRegimeEnsino"}, {"Grupo", "WSUtilizadorGrupo"}, {"Escal", "WSEscalao"},
                                   {"Utilizador", "WSUtilizador"}, {"Utilzador", "WSUtilizador"}, {"Disciplina", "WSDisciplina"},
                                   {"Horario", "WSHorario"}, {"Turma", "WSTurma"}, {"Ciclo", "WSCiclo"}, {"Ano", "WSAno"}}

    Sub Main(args() As String)
        Dim prefixo As String = If(args.Length > 0, args(0), "8089")
        If IsNumeric(prefixo) Then prefixo = "http://127.0.0.1:" & prefixo & "/"
        If Not prefixo.EndsWith("/") Then prefixo &= "/"
        If args.Length > 1 Then Versao = args(1)

        ' Cycles and teaching regimes are the server's own lists: no operation sends them.
        For Each c In {"1|1º Ciclo", "2|2º Ciclo", "3|3º Ciclo", "5|Secundário"}
            Lista("WSCiclo").Add(New XElement(Tns + "WSCiclo", New XElement(Tns + "ID", c.Split("|"c)(0)), New XElement(Tns + "ExternalID", ""), New XElement(Tns + "Nome", c.Split("|"c)(1))))
        Next
        For Each r In {"1|Regular", "2|Profissional"}
            Lista("WSRegimeEnsino").Add(New XElement(Tns + "WSRegimeEnsino", New XElement(Tns + "ID", r.Split("|"c)(0)), New XElement(Tns + "Nome", r.Split("|"c)(1))))
        Next
        UltimoID = 100

        Dim servidor As New HttpListener
        servidor.Prefixes.Add(prefixo)
        servidor.Start()
        Console.WriteLine("SIGE3 stand-in " & Versao & " listening on " & prefixo)
        Do
            Dim contexto = servidor.GetContext()
            Try
                Responder(contexto)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Responder(contexto As HttpListenerContext)
        Dim corpo As XElement
        Dim estado As Integer = 200
        Try
            Dim pedido = XDocument.Load(contexto.Request.InputStream)
            Dim operacao = pedido.Root.Element(Soap + "Body").Elements().First()
            Dim nome = operacao.Name.LocalName
            Dim resultado = Executar(nome, operacao.Elements().ToList())
            corpo = New XElement(Tns + (nome & "Response"))
            If resultado IsNot Nothing Then corpo.Add(New XElement(Tns + (nome & "Result"), resultado))
        Catch ex As Exception
            estado = 500
            corpo = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
        End Try
        Dim resposta As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", corpo)))
        Dim bytes = New UTF8Encoding(False).GetBytes(resposta.ToString(SaveOptions.DisableFormatting))
        contexto.Response.StatusCode = estado
        contexto.Response.ContentType = "text/xml; charset=utf-8"
        contexto.Response.ContentLength64 = bytes.Length
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

    ' Returns the content of the operation's Result element, or Nothing to leave it out.
    Private Function Executar(op As String, p As List(Of XElement)) As Object
        Select Case op
            Case "GetDatabaseVersion", "GetCodeVersion"
                Return Versao
            Case "GetUtilizadorByExternalID"
                Return Conteudo(Lista("WSUtilizador").FirstOrDefault(Function(u) Texto(u, "ExternalID") = Par(p, "ExternalID").Value))
            Case "GetUtilizadorParaGalmelioASE"
                ' The first of external ID, NIF or process number that matches.
                Dim externo = Par(p, "externalID").Value, nif = Par(p, "nif").Value, processo = Par(p, "processo").Value
                Dim u = Lista("WSUtilizador").FirstOrDefault(Function(x) externo <> "" AndAlso Texto(x, "ExternalID") = externo)
                If u Is Nothing Then u = Lista("WSUtilizador").FirstOrDefault(Function(x) nif <> "" AndAlso Texto(x, "NContribuinte") = nif)
                If u Is Nothing Then u = Lista("WSUtilizador").FirstOrDefault(Function(x) processo <> "0" AndAlso Texto(x, "Processo") = processo)
                Return Conteudo(u)
            Case "AddGroupToUser"
                Dim utilizador = Par(p, "UtilizadorID").Value, grupo = Par(p, "GrupoID").Value
                If Procurar("WSUtilizador", utilizador) Is Nothing Then Return Resultado(False, "Utilizador não existe.")
                If Procurar("WSUtilizadorGrupo", grupo) Is Nothing Then Return Resultado(False, "Grupo não existe.")
                If Not GruposDoUtilizador.ContainsKey(CLng(utilizador)) Then GruposDoUtilizador(CLng(utilizador)) = New HashSet(Of Long)
                GruposDoUtilizador(CLng(utilizador)).Add(CLng(grupo))
                Return Resultado(True, "")
            Case "SetEscalao"
                Return Ligar(Par(p, "UtilizadorID").Value, "Escalao", "WSEscalao", Par(p, "EscalaoID").Value)
            Case "UtilizadorAdicionarTurma"
                Return Ligar(Par(p, "UtilizadorID").Value, "Turma", "WSTurma", Par(p, "TurmaID").Value)
            Case "PassarTodasParaSemTurma"
                For Each u In Lista("WSUtilizador")
                    u.Elements(Tns + "Turma").Remove()
                Next
                Return "true"
            Case "SalvarListaHorarioSalaProfessor"
                ' disciplina, datai, dataf, dia, sala, ProfessorExternalID, externalids: one timetable entry per user.
                For Each ext In Par(p, "externalids").Elements()
                    Dim u = Lista("WSUtilizador").FirstOrDefault(Function(x) Texto(x, "ExternalID") = ext.Value)
                    If u Is Nothing Then Return Resultado(False, "Utilizador " & ext.Value & " não existe.")
                    Gravar("WSHorario", New XElement(Tns + "WSHorario", New XElement(Tns + "ID", 0), New XElement(Tns + "ExternalID", ""),
                                                      New XElement(Tns + "Disciplina", Par(p, "disciplina").Elements()), New XElement(Tns + "DiaDaSemanda", Par(p, "dia").Value),
                                                      New XElement(Tns + "HoraInicio", Par(p, "datai").Value), New XElement(Tns + "HoraFim", Par(p, "dataf").Value),
                                                      New XElement(Tns + "Utilizador", u.Elements())))
                Next
                Return Resultado(True, "")
            Case "ApagarHorarioByListaUtilizador"
                Dim externos = Par(p, "externalid").Elements().Select(Function(e) e.Value).ToList()
                Lista("WSHorario").RemoveAll(Function(h) h.Element(Tns + "Utilizador") IsNot Nothing AndAlso externos.Contains(Texto(h.Element(Tns + "Utilizador"), "ExternalID")))
                Return Resultado(True, "")
        End Select

        Dim tipo As String = Nothing
        For i = 0 To Tipos.GetLength(0) - 1
            If op.Contains(Tipos(i, 0)) Then tipo = Tipos(i, 1) : Exit For
        Next
        If tipo IsNot Nothing Then
            If op.StartsWith("GetAll") OrElse op = "GetListaEscaloes" Then
                Return Lista(tipo).Select(Function(r) New XElement(r))
            ElseIf op.StartsWith("Get") AndAlso p.Count = 1 Then
                Return Conteudo(Procurar(tipo, p(0).Value))
            ElseIf op.StartsWith("Salvar") Then
                Return ResultadoID(Gravar(tipo, p(0)))
            End If
        End If
        Throw New NotSupportedException("The SIGE3 stand-in does not serve " & op & ".")
    End Function

    ' A parameter by name, whatever its case (the two proxies spell some differently); empty when left out.
    Private Function Par(p As List(Of XElement), nome As String) As XElement
        Return If(p.FirstOrDefault(Function(e) String.Equals(e.Name.LocalName, nome, StringComparison.OrdinalIgnoreCase)), New XElement("vazio", ""))
    End Function

    Private Function Lista(tipo As String) As List(Of XElement)
        If Not Registos.ContainsKey(tipo) Then Registos(tipo) = New List(Of XElement)
        Return Registos(tipo)
    End Function

    Private Function Texto(registo As XElement, campo As String) As String
        Dim e = registo.Element(Tns + campo)
        Return If(e Is Nothing, "", e.Value)
    End Function

    Private Function Procurar(tipo As String, id As String) As XElement
        Return Lista(tipo).FirstOrDefault(Function(r) Texto(r, "ID") = id)
    End Function

    Private Function Conteudo(registo As XElement) As Object
        If registo Is Nothing Then Return Nothing
        Return registo.Elements().Select(Function(e) New XElement(e))
    End Function

    ' Saves a record: the one with the same ID, else the one with the same external ID, is replaced
    ' and keeps its ID; otherwise the record is added under a new ID. Returns the ID.
    Private Function Gravar(tipo As String, enviado As XElement) As Long
        Dim registo As New XElement(Tns + tipo, enviado.Elements())
        Dim id = Texto(registo, "ID")
        Dim externo = Texto(registo, "ExternalID")
        Dim antigo = If(id <> "" AndAlso id <> "0", Procurar(tipo, id), Nothing)
        If antigo Is Nothing AndAlso externo <> "" Then antigo = Lista(tipo).FirstOrDefault(Function(r) Texto(r, "ExternalID") = externo)
        If antigo IsNot Nothing Then
            id = Texto(antigo, "ID")
            Lista(tipo)(Lista(tipo).IndexOf(antigo)) = registo
        Else
            UltimoID += 1
            id = CStr(UltimoID)
            Lista(tipo).Add(registo)
        End If
        If registo.Element(Tns + "ID") Is Nothing Then registo.AddFirst(New XElement(Tns + "ID"))
        ' A user saved without a meal band has band 0 (none) until SetEscalao gives it one.
        If tipo = "WSUtilizador" AndAlso Not If(registo.Element(Tns + "Escalao")?.HasElements, False) Then
            PorNoLugar(registo, New XElement(Tns + "Escalao", New XElement(Tns + "ID", 0), New XElement(Tns + "ExternalID", ""), New XElement(Tns + "Nome", "")))
        End If
        registo.Element(Tns + "ID").Value = id
        Return CLng(id)
    End Function

    ' Joins a user to a meal band or a class, replacing the one it had.
    Private Function Ligar(idUtilizador As String, campo As String, tipo As String, id As String) As Object
        Dim utilizador = Procurar("WSUtilizador", idUtilizador)
        Dim ligado = Procurar(tipo, id)
        If utilizador Is Nothing Then Return Resultado(False, "Utilizador não existe.")
        If ligado Is Nothing Then Return Resultado(False, campo & " não existe.")
        PorNoLugar(utilizador, New XElement(Tns + campo, ligado.Elements()))
        Return Resultado(True, "")
    End Function

    ' The record's fields go in the order the proxies read them: Turma and Escalao follow Sexo and the phones.
    Private Sub PorNoLugar(utilizador As XElement, campo As XElement)
        utilizador.Elements(campo.Name).Remove()
        Dim antes = utilizador.Elements().LastOrDefault(Function(e) {"Sexo", "TelCasa", "Telemovel", "TelEmprego", "Turma"}.Contains(e.Name.LocalName) AndAlso e.Name <> campo.Name)
        If antes Is Nothing Then
            utilizador.Add(campo)
        Else
            antes.AddAfterSelf(campo)
        End If
    End Sub

    Private Function ResultadoID(id As Long) As Object
        Return {New XElement(Tns + "Value", id), New XElement(Tns + "Ok", "true"), New XElement(Tns + "Message", "")}
    End Function

    Private Function Resultado(ok As Boolean, mensagem As String) As Object
        Return {New XElement(Tns + "Value", If(ok, "true", "false")), New XElement(Tns + "Ok", If(ok, "true", "false")), New XElement(Tns + "Message", mensagem)}
    End Function

End Module
