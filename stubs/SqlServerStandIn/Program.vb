' Stand-in for SQL Server, used only to run and test cyleDor on this machine (no SQL Server here).
' This file is the entry point: it reads the command line, prepares the PostgreSQL database (citext,
' the string + operator, Year/Month/GetDate), runs the --load scripts batch by batch, then listens on
' 127.0.0.1 with one thread per client connection.
'
'   mono SqlServerStandIn.exe --port N | --config cyleDor.exe.config  --pg "<Npgsql connection string>" [--load file.sql ...]

Module Program

    ' Objects created in PostgreSQL so that T-SQL shapes run unchanged.
    Private ReadOnly Setup As String() = {
        "CREATE EXTENSION IF NOT EXISTS citext",
        "CREATE OR REPLACE FUNCTION tsql_concat(text, text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 || $2'",
        "CREATE OR REPLACE FUNCTION tsql_concat(citext, citext) RETURNS citext LANGUAGE sql IMMUTABLE STRICT AS 'SELECT ($1::text || $2::text)::citext'",
        "CREATE OR REPLACE FUNCTION tsql_plus(text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1'",
        "CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = tsql_concat)",
        "CREATE OPERATOR + (LEFTARG = citext, RIGHTARG = citext, FUNCTION = tsql_concat)",
        "CREATE OPERATOR + (RIGHTARG = text, FUNCTION = tsql_plus)",
        "CREATE OR REPLACE FUNCTION year(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(year FROM $1)::integer'",
        "CREATE OR REPLACE FUNCTION month(timestamp) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT extract(month FROM $1)::integer'",
        "CREATE OR REPLACE FUNCTION getdate() RETURNS timestamp LANGUAGE sql STABLE AS 'SELECT localtimestamp'"}

    Function Main(args As String()) As Integer
        Dim port = 0, pgConnection = "", scripts As New List(Of String), opt = ""
        For Each a In args
            If a.StartsWith("--") Then opt = a : Continue For
            Select Case opt
                Case "--port" : port = CInt(a)
                Case "--config" : port = PortFromConfig(a)
                Case "--pg" : pgConnection = a
                Case "--load" : scripts.Add(a)
            End Select
        Next
        If port = 0 OrElse pgConnection = "" Then
            Console.Error.WriteLine("uso: SqlServerStandIn.exe --port N | --config cyleDor.exe.config --pg ""<cadena Npgsql>"" [--load archivo.sql ...]")
            Return 2
        End If
        Using pg As New NpgsqlConnection(pgConnection)
            pg.Open()
            For Each statement In Setup
                Try
                    Using cmd As New NpgsqlCommand(statement, pg) : cmd.ExecuteNonQuery() : End Using
                Catch ex As PostgresException When ex.SqlState = "42723" OrElse ex.SqlState = "42710" ' already there
                End Try
            Next
            pg.ReloadTypes()
            For Each file In scripts
                If Not LoadScript(file, pg) Then Return 1
            Next
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim t As New Thread(Sub() TdsSession.Serve(client, pgConnection)) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>Port of the "ERP" connection string (Data Source=127.0.0.1,PORT) in the program's .config.</summary>
    Private Function PortFromConfig(path As String) As Integer
        Dim doc As New Xml.XmlDocument
        doc.Load(path)
        Dim cs = doc.SelectSingleNode("//connectionStrings/add[@name='ERP']/@connectionString").Value
        For Each part In cs.Split(";"c)
            Dim kv = part.Split("="c)
            If kv.Length = 2 AndAlso {"data source", "server"}.Contains(kv(0).Trim().ToLowerInvariant()) Then Return CInt(kv(1).Split(","c).Last())
        Next
        Return 0
    End Function

    ''' <summary>Runs a T-SQL script, batch by batch (batches end at lines that say GO; one statement each).</summary>
    Private Function LoadScript(file As String, pg As NpgsqlConnection) As Boolean
        Dim batch As New StringBuilder
        For Each line In IO.File.ReadAllLines(file).Concat({"GO"})
            If Not line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then batch.AppendLine(line) : Continue For
            Dim st = TSql.Translate(batch.ToString())
            batch.Clear()
            If st Is Nothing Then Continue For
            Try
                Using cmd As New NpgsqlCommand(st.Sql, pg) : cmd.ExecuteNonQuery() : End Using
            Catch ex As PostgresException
                Console.Error.WriteLine(file & ": " & ex.MessageText & vbLf & "  en: " & st.Sql)
                Return False
            End Try
        Next
        Return True
    End Function

End Module
