' Stand-in for the report web service (wsRepport) that the program reaches through its Cronus
' proxy: a small SOAP 1.1 server over HttpListener. It answers CheckAccount from its own list of
' accounts (accounts.txt: user name;password;profile Guid;owner Guid) and stores every LogData it
' receives as a file in its own folder.
'
' Usage: mono ReportService.exe [port] [folder for received data] [accounts file]
Module ReportService

    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const ServiceNs As String = "http://tempuri.org/"

    Class Account
        Public UserName As String
        Public Password As String
        Public Profile As Guid
        Public Owner As Guid
    End Class

    Dim Accounts As New List(Of Account)
    Dim Folder As String

    Function Main(ByVal args() As String) As Integer
        Dim port As String = If(args.Length > 0, args(0), "8085")
        Folder = Path.GetFullPath(If(args.Length > 1, args(1), "received"))
        Dim accountFile As String = If(args.Length > 2, args(2), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
        Directory.CreateDirectory(Folder)
        For Each line As String In File.ReadAllLines(accountFile)
            Dim parts() As String = line.Split(";"c)
            If parts.Length < 4 Then Continue For
            Accounts.Add(New Account With {.UserName = parts(0), .Password = parts(1), .Profile = New Guid(parts(2)), .Owner = New Guid(parts(3))})
        Next

        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        Console.WriteLine("Service de rapports à l'écoute sur http://localhost:" & port & "/ ; données reçues dans " & Folder)
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Try
                Handle(context)
            Catch ex As Exception
                Console.WriteLine("Erreur: " & ex.Message)
                Try
                    context.Response.Abort()
                Catch
                End Try
            End Try
        Loop
    End Function

    Function FindAccount(ByVal header As XmlNode, ByVal ns As XmlNamespaceManager) As Account
        If header Is Nothing Then Return Nothing
        Dim user As XmlNode = header.SelectSingleNode("t:UserName", ns)
        Dim password As XmlNode = header.SelectSingleNode("t:Password", ns)
        If user Is Nothing Or password Is Nothing Then Return Nothing
        For Each a As Account In Accounts
            If a.UserName = user.InnerText And a.Password = password.InnerText Then Return a
        Next
        Return Nothing
    End Function

    Sub Handle(ByVal context As Net.HttpListenerContext)
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(context.Request.InputStream)
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("soap", SoapNs)
        ns.AddNamespace("t", ServiceNs)
        Dim header As XmlNode = doc.SelectSingleNode("/soap:Envelope/soap:Header/t:MyHeader", ns)
        Dim call_ As XmlNode = doc.SelectSingleNode("/soap:Envelope/soap:Body/*", ns)
        Dim account As Account = FindAccount(header, ns)

        Select Case If(call_ Is Nothing, "", call_.LocalName)
            Case "CheckAccount"
                Dim profile As Guid = If(account Is Nothing, Guid.Empty, account.Profile)
                Console.WriteLine("CheckAccount " & If(header Is Nothing, "", header.SelectSingleNode("t:UserName", ns)?.InnerText) & " -> " & profile.ToString)
                Reply(context, 200, "<CheckAccountResponse xmlns=""" & ServiceNs & """><CheckAccountResult>" & profile.ToString & "</CheckAccountResult></CheckAccountResponse>")
            Case "LogData"
                If account Is Nothing Then
                    Console.WriteLine("LogData refusé: compte invalide")
                    Fault(context, "Compte invalide.")
                    Return
                End If
                Dim received As New XmlDocument
                Dim root As XmlElement = received.CreateElement("LogData")
                received.AppendChild(root)
                root.SetAttribute("owner", account.Owner.ToString)
                For Each field As String In New String() {"profile", "recordId", "statementId", "name"}
                    root.SetAttribute(field, Value(call_, field, ns))
                Next
                root.InnerText = Value(call_, "xml", ns)
                Dim fileName As String = Path.Combine(Folder, root.GetAttribute("recordId") & "_" & root.GetAttribute("statementId") & "_" & Now.ToString("yyyyMMddHHmmssfff") & ".xml")
                received.Save(fileName)
                Console.WriteLine("LogData " & root.GetAttribute("name") & " requête " & root.GetAttribute("statementId") & " -> " & fileName)
                Reply(context, 200, "<LogDataResponse xmlns=""" & ServiceNs & """ />")
            Case Else
                Fault(context, "Méthode inconnue.")
        End Select
    End Sub

    Function Value(ByVal node As XmlNode, ByVal name As String, ByVal ns As XmlNamespaceManager) As String
        Dim child As XmlNode = node.SelectSingleNode("t:" & name, ns)
        Return If(child Is Nothing, "", child.InnerText)
    End Function

    Sub Fault(ByVal context As Net.HttpListenerContext, ByVal message As String)
        Reply(context, 500, "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & Security.SecurityElement.Escape(message) & "</faultstring></soap:Fault>")
    End Sub

    Sub Reply(ByVal context As Net.HttpListenerContext, ByVal status As Integer, ByVal body As String)
        Dim text As String = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """><soap:Body>" & body & "</soap:Body></soap:Envelope>"
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(text)
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

End Module
