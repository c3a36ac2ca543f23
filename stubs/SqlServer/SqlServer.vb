' Stand-in for Microsoft SQL Server: a TCP server speaking the part of the TDS protocol (7.4) that
' the program's SqlClient uses: prelogin without encryption, login checked against its own list
' (logins.txt: user name;password), SQL batches, result sets sent as nvarchar text, row counts and
' error messages. Each batch runs for real on a SQLite database of its own: the login's database
' X is the file X.db in the data folder, made from X.sql there when it is missing.
'
' Usage: mono SqlServer.exe [port] [data folder] [logins file]
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Mono.Data.Sqlite

Module SqlServer

    Const PacketSize As Integer = 4096
    Dim Logins As New Dictionary(Of String, String)
    Dim DataFolder As String
    Dim NextSpid As Integer = 51

    Function Main(ByVal args() As String) As Integer
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 14330)
        DataFolder = Path.GetFullPath(If(args.Length > 1, args(1), "."))
        Dim loginFile As String = If(args.Length > 2, args(2), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "logins.txt"))
        For Each line As String In File.ReadAllLines(loginFile)
            Dim parts() As String = line.Split(";"c)
            If parts.Length >= 2 Then Logins(parts(0)) = parts(1)
        Next
        ' Listens only on loopback and defaults to port 14330, where a default SQL Server instance
        ' uses 1433.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Serveur SQL à l'écoute sur 127.0.0.1," & port & " ; bases dans " & DataFolder)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim spid As Integer = Threading.Interlocked.Increment(NextSpid)
            Dim worker As New Threading.Thread(Sub() Serve(client, spid))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Function

    Sub Serve(ByVal client As TcpClient, ByVal spid As Integer)
        Dim db As SqliteConnection = Nothing
        Try
            Using stream As NetworkStream = client.GetStream()
                Dim type As Byte
                Dim data() As Byte = ReadMessage(stream, type)
                If type <> &H12 Then Return
                Send(stream, spid, PreloginResponse())
                data = ReadMessage(stream, type)
                If type <> &H10 Then Return
                Dim reply As New MemoryStream
                db = Login(data, reply)
                Send(stream, spid, reply.ToArray())
                If db Is Nothing Then Return
                Do
                    data = ReadMessage(stream, type)
                    If data Is Nothing Then Exit Do
                    reply = New MemoryStream
                    Select Case type
                        Case &H1
                            Dim headers As Integer = BitConverter.ToInt32(data, 0)
                            RunBatch(db, Encoding.Unicode.GetString(data, headers, data.Length - headers), reply)
                        Case &H6
                            ' An attention only gets a DONE with the attention bit, because the
                            ' batch has already run to its end; SQL Server stops a running batch
                            ' instead.
                            Done(reply, &H20, 0, 0)
                        Case Else
                            ' Any other request, RPC calls included, gets error 50000 here,
                            ' whereas SQL Server executes RPC requests.
                            ErrorToken(reply, 50000, 16, "Requête de type " & type & " non prise en charge.")
                            Done(reply, &H2, 0, 0)
                    End Select
                    Send(stream, spid, reply.ToArray())
                Loop
            End Using
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine("Connexion " & spid & ": " & ex.Message)
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>Reads packets up to the one marked end of message; Nothing when the client closes.</summary>
    Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header, 8) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, body, body.Length) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Function ReadFully(ByVal stream As Stream, ByVal buffer() As Byte, ByVal count As Integer) As Boolean
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n <= 0 Then Return False
            done += n
        End While
        Return True
    End Function

    ''' <summary>Sends a tabular result message, cut into packets.</summary>
    Sub Send(ByVal stream As Stream, ByVal spid As Integer, ByVal payload() As Byte)
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + size >= payload.Length
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, 1, 0)
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And 255)
            packet(4) = CByte(spid >> 8)
            packet(5) = CByte(spid And 255)
            packet(6) = packetId
            Array.Copy(payload, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            packetId = CByte((packetId + 1) And 255)
            If last Then Exit Do
        Loop
    End Sub

    Function PreloginResponse() As Byte()
        ' Options VERSION, ENCRYPTION (not supported), INSTOPT and MARS, then their data.
        Dim options()() As Byte = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim ids() As Byte = {0, 1, 2, 4}
        Dim result As New MemoryStream
        Dim offset As Integer = ids.Length * 5 + 1
        For i As Integer = 0 To ids.Length - 1
            result.WriteByte(ids(i))
            result.WriteByte(CByte(offset >> 8)) : result.WriteByte(CByte(offset And 255))
            result.WriteByte(0) : result.WriteByte(CByte(options(i).Length))
            offset += options(i).Length
        Next
        result.WriteByte(&HFF)
        For Each o As Byte() In options
            result.Write(o, 0, o.Length)
        Next
        Return result.ToArray()
    End Function

    Function LoginField(ByVal data() As Byte, ByVal position As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(data, position)
        Dim length As Integer = BitConverter.ToUInt16(data, position + 2)
        Return Encoding.Unicode.GetString(data, offset, length * 2)
    End Function

    ''' <summary>Checks the LOGIN7 record and opens its database; Nothing after a refused login.</summary>
    Function Login(ByVal data() As Byte, ByVal reply As Stream) As SqliteConnection
        Dim user As String = LoginField(data, 40)
        Dim database As String = LoginField(data, 68)
        ' The password travels with each byte's halves swapped and xor-ed with A5.
        Dim offset As Integer = BitConverter.ToUInt16(data, 44)
        Dim secret(BitConverter.ToUInt16(data, 46) * 2 - 1) As Byte
        For i As Integer = 0 To secret.Length - 1
            Dim b As Integer = data(offset + i) Xor &HA5
            secret(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Dim password As String = Encoding.Unicode.GetString(secret)

        If Not Logins.ContainsKey(user) OrElse Logins(user) <> password Then
            ErrorToken(reply, 18456, 14, "Login failed for user '" & user & "'.")
            Done(reply, &H2, 0, 0)
            Console.WriteLine("Connexion refusée pour " & user)
            Return Nothing
        End If
        ' An empty database name opens master, where SQL Server would open the login's default
        ' database.
        If database = "" Then database = "master"
        Dim file As String = Path.Combine(DataFolder, database & ".db")
        Dim script As String = Path.Combine(DataFolder, database & ".sql")
        If Not IO.File.Exists(file) And Not IO.File.Exists(script) Then
            ErrorToken(reply, 4060, 11, "Cannot open database """ & database & """ requested by the login. The login failed.")
            Done(reply, &H2, 0, 0)
            Return Nothing
        End If
        Dim db As SqliteConnection
        SyncLock Logins
            Dim create As Boolean = Not IO.File.Exists(file)
            db = New SqliteConnection("Data Source=" & file)
            db.Open()
            If create Then
                Using command As New SqliteCommand(IO.File.ReadAllText(script), db)
                    command.ExecuteNonQuery()
                End Using
            End If
        End SyncLock

        EnvChange(reply, 1, database, "master")
        EnvChange(reply, 4, PacketSize.ToString, PacketSize.ToString)
        Dim ack As New MemoryStream
        ack.WriteByte(1)
        ' TDS 7.4 is acknowledged whatever version the client asked for, whereas SQL Server
        ' answers with the version it agrees to.
        ack.Write(New Byte() {&H74, 0, 0, 4}, 0, 4)
        BVarChar(ack, "Microsoft SQL Server")
        ack.Write(New Byte() {11, 0, 0, 0}, 0, 4)
        Token(reply, &HAD, ack.ToArray())
        Done(reply, 0, 0, 0)
        Console.WriteLine("Connexion de " & user & " à " & database)
        Return db
    End Function

    ''' <summary>Runs a batch on SQLite and writes its result sets, counts or error as tokens.</summary>
    Sub RunBatch(ByVal db As SqliteConnection, ByVal sql As String, ByVal reply As MemoryStream)
        Try
            Using command As New SqliteCommand(sql, db)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then
                            Dim rows As Long = 0
                            ColumnMetadata(reply, reader)
                            While reader.Read()
                                reply.WriteByte(&HD1)
                                For i As Integer = 0 To reader.FieldCount - 1
                                    WriteValue(reply, reader.GetValue(i))
                                Next
                                rows += 1
                            End While
                            Done(reply, &H11, &HC1, rows)
                        End If
                    Loop While reader.NextResult()
                    Done(reply, &H10, &HC3, Math.Max(reader.RecordsAffected, 0))
                End Using
            End Using
        Catch ex As Exception
            ' Every failure is reported as error 50000 with severity 16, where SQL Server gives
            ' each error its own number and severity.
            ErrorToken(reply, 50000, 16, ex.Message.Replace(vbLf, " ").Replace(vbCr, ""))
            Done(reply, &H2, 0, 0)
            Console.WriteLine("Erreur: " & ex.Message.Replace(vbLf, " "))
        End Try
    End Sub

    Sub ColumnMetadata(ByVal reply As Stream, ByVal reader As SqliteDataReader)
        Dim meta As New MemoryStream
        meta.WriteByte(&H81)
        meta.WriteByte(CByte(reader.FieldCount And 255)) : meta.WriteByte(CByte(reader.FieldCount >> 8))
        For i As Integer = 0 To reader.FieldCount - 1
            ' User type 0, nullable, nvarchar(4000) with a Latin1 collation.
            meta.Write(New Byte() {0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}, 0, 14)
            Dim name As String = reader.GetName(i)
            If name = "" Then name = "Colonne" & (i + 1)
            BVarChar(meta, name)
        Next
        meta.WriteTo(reply)
    End Sub

    Sub WriteValue(ByVal reply As Stream, ByVal value As Object)
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            reply.WriteByte(&HFF) : reply.WriteByte(&HFF)
            Return
        End If
        Dim text As String = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        ' Values past 4000 characters are cut here, whereas SQL Server returns each column whole
        ' in its own type.
        If text.Length > 4000 Then text = text.Substring(0, 4000)
        Dim bytes() As Byte = Encoding.Unicode.GetBytes(text)
        reply.WriteByte(CByte(bytes.Length And 255)) : reply.WriteByte(CByte(bytes.Length >> 8))
        reply.Write(bytes, 0, bytes.Length)
    End Sub

    Sub BVarChar(ByVal s As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.Unicode.GetBytes(text)
        s.WriteByte(CByte(text.Length))
        s.Write(bytes, 0, bytes.Length)
    End Sub

    Sub Token(ByVal reply As Stream, ByVal type As Byte, ByVal body() As Byte)
        reply.WriteByte(type)
        reply.WriteByte(CByte(body.Length And 255)) : reply.WriteByte(CByte(body.Length >> 8))
        reply.Write(body, 0, body.Length)
    End Sub

    Sub EnvChange(ByVal reply As Stream, ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        Dim body As New MemoryStream
        body.WriteByte(type)
        BVarChar(body, newValue)
        BVarChar(body, oldValue)
        Token(reply, &HE3, body.ToArray())
    End Sub

    Sub ErrorToken(ByVal reply As Stream, ByVal number As Integer, ByVal severity As Byte, ByVal message As String)
        Dim body As New MemoryStream
        body.Write(BitConverter.GetBytes(number), 0, 4)
        body.WriteByte(1)
        body.WriteByte(severity)
        Dim text() As Byte = Encoding.Unicode.GetBytes(message)
        body.WriteByte(CByte(message.Length And 255)) : body.WriteByte(CByte(message.Length >> 8))
        body.Write(text, 0, text.Length)
        BVarChar(body, "SqlServer")
        BVarChar(body, "")
        body.Write(BitConverter.GetBytes(1), 0, 4)
        Token(reply, &HAA, body.ToArray())
    End Sub

    Sub Done(ByVal reply As Stream, ByVal status As Integer, ByVal command As Integer, ByVal rows As Long)
        reply.WriteByte(&HFD)
        reply.Write(BitConverter.GetBytes(CShort(status)), 0, 2)
        reply.Write(BitConverter.GetBytes(CShort(command)), 0, 2)
        reply.Write(BitConverter.GetBytes(rows), 0, 8)
    End Sub

End Module
