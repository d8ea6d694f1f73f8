' Stands in for the servers the program calls, on 127.0.0.1:
' - the update site: version.php answers the version given on the command line, every other file
'   (uputstva/<name>.pdf, template/izvodi.mdb) is served from the folder;
' - the registration server (registracije/instalacija.php, provjera.php), which always refuses: "0";
' - the company web application: dodaj*.php store the record they are sent, brisanje*.php delete
'   records, in web/<company>.txt under the folder, and answer "1";
' - deletefilewithext.php deletes the files with that extension in its folder (the FTP folder,
'   relative to the served folder) and answers "1".
' Usage: quaviria-server <port> [folder (default: current)] [version (default: 0)]
Public Module Server
    Private root As String
    Private version As String

    ' What each web application call stores: its kind and the query key that names one record.
    Private ReadOnly Adds As New Dictionary(Of String, String()) From {
        {"dodajstavke.php", {"stavke", "pg", "id"}}, {"dodajpj.php", {"pj", "pjib"}},
        {"dodajpart.php", {"part", "ps"}}, {"dodajkonta.php", {"konta", "kk"}}, {"dodajfirme.php", {"firme", "fjib"}}}
    ' What each delete call removes: its kind and the query keys that must match.
    Private ReadOnly Deletes As New Dictionary(Of String, String()) From {
        {"brisanjenaloga.php", {"stavke", "pg", "nal"}}, {"brisanjepj.php", {"pj"}},
        {"brisanjepart.php", {"part"}}, {"brisanjekonta.php", {"konta"}}, {"brisanjefirmi.php", {"firme"}}}

    Sub Main(args As String())
        root = IO.Path.GetFullPath(If(args.Length > 1, args(1), "."))
        version = If(args.Length > 2, args(2), "0")
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Prefixes.Add("http://localhost:" & args(0) & "/") ' the same server reached by name (the unit's web server behind TLS)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0) & ", folder " & root)
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context)
                context.Response.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                context.Response.Abort()
            End Try
        Loop
    End Sub

    Private Sub Answer(context As Net.HttpListenerContext)
        Dim path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c)
        Dim name = IO.Path.GetFileName(path).ToLowerInvariant()
        Dim query = context.Request.QueryString
        Dim reply As String = Nothing
        Console.WriteLine(context.Request.HttpMethod & " " & context.Request.Url.PathAndQuery)
        If name = "version.php" Then
            reply = version
        ElseIf name = "instalacija.php" OrElse name = "provjera.php" Then
            reply = "0"
        ElseIf name = "deletefilewithext.php" Then
            Dim folder = IO.Path.Combine(root, IO.Path.GetDirectoryName(path))
            For Each f In IO.Directory.GetFiles(folder, "*." & query("ext"))
                IO.File.Delete(f)
            Next
            reply = "1"
        ElseIf Adds.ContainsKey(name) OrElse Deletes.ContainsKey(name) Then
            Store(name, query, context.Request.Url.Query.TrimStart("?"c))
            reply = "1"
        End If
        If reply IsNot Nothing Then
            Send(context, Text.Encoding.UTF8.GetBytes(reply))
        ElseIf IO.File.Exists(IO.Path.Combine(root, path)) Then
            Send(context, IO.File.ReadAllBytes(IO.Path.Combine(root, path)))
        Else
            context.Response.StatusCode = 404
        End If
    End Sub

    Private Sub Send(context As Net.HttpListenerContext, bytes As Byte())
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ' A company's file holds one line per record: kind, record key, the query as it was sent.
    Private Sub Store(name As String, query As Specialized.NameValueCollection, raw As String)
        Dim folder = IO.Path.Combine(root, "web")
        IO.Directory.CreateDirectory(folder)
        Dim files = If(query("idf") Is Nothing, IO.Directory.GetFiles(folder, "*.txt"), {IO.Path.Combine(folder, query("idf") & ".txt")})
        For Each file In files
            Dim lines As New List(Of String)
            If IO.File.Exists(file) Then lines.AddRange(IO.File.ReadAllLines(file))
            If Adds.ContainsKey(name) Then
                Dim kind = Adds(name)
                Dim key = String.Join("/", kind.Skip(1).Select(Function(k) query(k)))
                lines.RemoveAll(Function(l) l.StartsWith(kind(0) & vbTab & key & vbTab))
                lines.Add(kind(0) & vbTab & key & vbTab & raw)
            Else
                Dim kind = Deletes(name)
                lines.RemoveAll(Function(l) l.StartsWith(kind(0) & vbTab) AndAlso
                    kind.Skip(1).All(Function(k) Param(l.Split(vbTab(0))(2), k) = query(k)))
            End If
            IO.File.WriteAllLines(file, lines)
        Next
    End Sub

    Private Function Param(raw As String, key As String) As String
        For Each pair In raw.Split("&"c)
            Dim kv = pair.Split({"="c}, 2)
            If kv(0) = key Then Return Uri.UnescapeDataString(If(kv.Length > 1, kv(1), "").Replace("+", " "))
        Next
        Return Nothing
    End Function
End Module
