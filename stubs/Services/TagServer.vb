' Stand-in for the vendor's tag server (see Program.vb): a sign-in and logging service that checks
' its own accounts, keeps their tag counts and writes what it is sent to standin.log.
Imports System.Text.RegularExpressions
Imports AutoETagLite.localhost
Imports System.Xml.Serialization

Module TagServer
    ''' <summary>The count that each RegType (TagTypes) draws on.</summary>
    Private ReadOnly CountNames() As String = {"POD", "REG", "XFER", "ELT"}

    Private Function Account(ByVal id As String, ByVal password As String) As Dictionary(Of String, String)
        Return Data.All("ACCOUNT").FirstOrDefault(Function(a) a("ACCOUNT_ID") = id AndAlso a("PASSWORD") = password)
    End Function

    Public Function Handle(ByVal op As XElement) As Object
        Select Case op.Name.LocalName
            Case "GetServiceInfoNEW"
                Dim found = Account(Arg(op, "AccountID"), Arg(op, "Password"))
                Log("GetServiceInfoNEW " & Arg(op, "AccountID") & If(found Is Nothing, " refused", ""))
                If found Is Nothing Then Return New ServiceInfo With {.ResultCode = -1, .ResultData = "Invalid Account ID or Password"}
                Return New ServiceInfo With {.ResultCode = 0, .ResultData = "OK", .DMVURL = BaseUrl & "TempTag/services/WebServiceInitialize",
                                             .PODAvailable = found("POD"), .RegAvailable = found("REG"), .XFERAvailable = found("XFER"), .ELTAvailable = found("ELT")}
            Case "VerifyVIN"
                Return If(Regex.IsMatch(Arg(op, "VIN").ToUpper(), "^[A-HJ-NPR-Z0-9]{17}$"), "True", "False")
            Case "GetTagCountNEW2"
                Dim found = Account(Arg(op, "UserName"), Arg(op, "Password"))
                If found Is Nothing Then Return "Invalid Account ID or Password"
                Return found(CountNames(CInt(Arg(op, "TagType"))))
            Case "LogTagEntry"
                Dim entryXml As XElement = op.Elements().First(Function(e) e.Name.LocalName = "Entry")
                Dim serializer As New XmlSerializer(GetType(EntryInfo), New XmlRootAttribute("Entry") With {.Namespace = entryXml.Name.NamespaceName})
                Dim entry As EntryInfo = CType(serializer.Deserialize(entryXml.CreateReader()), EntryInfo)
                Dim found = Data.All("ACCOUNT").FirstOrDefault(Function(a) a("ACCOUNT_ID") = Arg(op, "AccountID"))
                If found IsNot Nothing Then
                    Dim name As String = CountNames(CInt(entry.RegType))
                    found(name) = CStr(CInt(found(name)) - 1)
                End If
                Log("LogTagEntry " & Arg(op, "AccountID") & " " & entry.RegType.ToString() & " tag " & entry.LicensePlateIssued & " transaction " & entry.TransactionID &
                    " VIN " & entry.VIN & " customer " & entry.CustomerName & " expires " & entry.ExpireDate)
                Return Nothing
            Case "SendStatusCode"
                Log("SendStatusCode " & Arg(op, "UserName") & " " & Arg(op, "StatusCode") & " version " & Arg(op, "Version"))
                Return Nothing
            Case "LogError"
                Log("LogError " & Arg(op, "UserName") & " " & Arg(op, "ErrorText").Split(CChar(vbLf))(0))
                Return Nothing
            Case "CheckForUpdate"
                Dim update = Data.All("UPDATE").FirstOrDefault()
                Log("CheckForUpdate " & Arg(op, "Version"))
                If update IsNot Nothing AndAlso New Version(update("VERSION")) > New Version(Arg(op, "Version")) AndAlso
                   File.Exists(Path.Combine(Data.Folder, update("FILE"))) Then
                    Return BaseUrl & "updates/" & update("FILE")
                End If
                Return ""
        End Select
        Throw New InvalidOperationException("Unknown operation " & op.Name.LocalName)
    End Function
End Module
