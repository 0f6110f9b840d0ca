' Stand-ins for the three web services that AutoETagLite talks to and that can't be had here: the
' vendor's tag server (a sign-in and logging service), the state registration service (a small
' working replacement), and the payment processor (a billing service, which always declines).
' One program serves all three as SOAP 1.1 on 127.0.0.1:
'   http://127.0.0.1:PORT/Service.asmx                          tag server (localhost.Service)
'   http://127.0.0.1:PORT/TempTag/services/WebServiceInitialize state service (wsActionRouter)
'   http://127.0.0.1:PORT/Process.asmx                          payments (BelleRio.Process)
' Usage: StandInServices.exe [PORT [DATA-FILE]]; the defaults are 8731 and standin-data.txt beside
' the program. What the services are sent is written to standin.log beside the data file.
Imports System.Net
Imports System.Xml.Serialization

Module Program
    Public ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Public Data As Records
    Public LogFile As String
    Public BaseUrl As String

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8731)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "standin-data.txt"))
        Data = New Records(dataFile)
        LogFile = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(dataFile)), "standin.log")
        BaseUrl = "http://127.0.0.1:" & port & "/"
        Dim listener As New HttpListener()
        listener.Prefixes.Add(BaseUrl)
        listener.Start()
        Console.WriteLine("Stand-in services listening on " & BaseUrl)
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Serve(context)
            Catch ex As Exception
                Log("ERROR " & ex.Message)
                Reply(context, 500, "text/plain", ex.Message)
            End Try
        End While
    End Sub

    Private Sub Serve(ByVal context As HttpListenerContext)
        Dim path As String = context.Request.Url.AbsolutePath
        If path.StartsWith("/updates/") Then
            Dim file As String = IO.Path.Combine(Data.Folder, IO.Path.GetFileName(path))
            context.Response.ContentLength64 = New FileInfo(file).Length
            Using source As FileStream = IO.File.OpenRead(file)
                source.CopyTo(context.Response.OutputStream)
            End Using
            context.Response.Close()
            Return
        End If
        If path = "/standin/approve-payments" Then
            Payments.Approve = True
            Reply(context, 200, "text/plain", "approving")
            Return
        End If
        Dim request As XDocument = XDocument.Load(context.Request.InputStream)
        Dim operation As XElement = request.Root.Element(Soap + "Body").Elements().First()
        Dim result As Object
        Select Case path
            Case "/Service.asmx"
                result = TagServer.Handle(operation)
            Case "/TempTag/services/WebServiceInitialize"
                result = StateService.Handle(operation)
            Case "/Process.asmx"
                result = Payments.Handle(operation)
            Case Else
                Reply(context, 404, "text/plain", "no service here")
                Return
        End Select
        Dim ns As XNamespace = operation.Name.Namespace
        Dim response As New XElement(ns + (operation.Name.LocalName & "Response"))
        If TypeOf result Is String Then
            response.Add(New XElement(ns + (operation.Name.LocalName & "Result"), result))
        ElseIf result IsNot Nothing Then
            Dim serializer As New XmlSerializer(result.GetType(), New XmlRootAttribute(operation.Name.LocalName & "Result") With {.Namespace = ns.NamespaceName})
            Dim written As New XDocument()
            Using writer = written.CreateWriter()
                serializer.Serialize(writer, result)
            End Using
            response.Add(written.Root)
        End If
        Dim envelope As New XDocument(New XElement(Soap + "Envelope", New XElement(Soap + "Body", response)))
        Reply(context, 200, "text/xml; charset=utf-8", envelope.ToString())
    End Sub

    Private Sub Reply(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal body As String)
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body)
        context.Response.StatusCode = status
        context.Response.ContentType = contentType
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ''' <summary>A parameter of the operation by name, "" when it was not sent.</summary>
    Public Function Arg(ByVal operation As XElement, ByVal name As String) As String
        Dim found As XElement = operation.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name)
        Return If(found Is Nothing, "", found.Value)
    End Function

    Public Sub Log(ByVal line As String)
        File.AppendAllText(LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & line & Environment.NewLine)
    End Sub

    ''' <summary>Splits "|KEY=VALUE|KEY=VALUE|" into its fields; a repeated key keeps its first value.</summary>
    Public Function Fields(ByVal message As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each part As String In message.Split("|"c)
            Dim at As Integer = part.IndexOf("="c)
            If at > 0 AndAlso Not result.ContainsKey(part.Substring(0, at)) Then result.Add(part.Substring(0, at), part.Substring(at + 1))
        Next
        Return result
    End Function
End Module

''' <summary>
''' The records of the data file: KIND|KEY=VALUE|... one a line; # starts a comment. What the
''' services add (customers, issued transactions and their later states, counters) is appended to
''' standin-state.txt beside it and read back at the next start.
''' </summary>
Public Class Records
    Public ReadOnly Folder As String
    Private ReadOnly _state As String
    Private ReadOnly _records As New List(Of KeyValuePair(Of String, Dictionary(Of String, String)))

    Public Sub New(ByVal file As String)
        Folder = Path.GetDirectoryName(Path.GetFullPath(file))
        _state = Path.Combine(Folder, "standin-state.txt")
        For Each source As String In {file, _state}
            If Not IO.File.Exists(source) Then Continue For
            For Each line As String In IO.File.ReadAllLines(source)
                If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
                _records.Add(New KeyValuePair(Of String, Dictionary(Of String, String))(line.Split("|"c)(0), Fields(line)))
            Next
        Next
    End Sub

    Public Function All(ByVal kind As String) As List(Of Dictionary(Of String, String))
        Return _records.Where(Function(r) r.Key = kind).Select(Function(r) r.Value).ToList()
    End Function

    Public Sub Add(ByVal kind As String, ByVal record As Dictionary(Of String, String))
        _records.Add(New KeyValuePair(Of String, Dictionary(Of String, String))(kind, record))
        IO.File.AppendAllText(_state, kind & "|" & String.Join("|", record.Select(Function(p) p.Key & "=" & p.Value)) & "|" & Environment.NewLine)
    End Sub

    ''' <summary>Hands out the next number of a counter.</summary>
    Public Function NextNumber(ByVal counter As String) As Long
        Dim counters As New Dictionary(Of String, String)(All("COUNTERS").Last())
        counters(counter) = CStr(CLng(counters(counter)) + 1)
        Add("COUNTERS", counters)
        Return CLng(counters(counter))
    End Function
End Class
