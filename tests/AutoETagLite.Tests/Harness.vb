Imports System.Reflection

''' <summary>
''' The program's folder (this exe's) and its database, built afresh from dbschema.ini as the
''' program's start does; and a hand that closes the dialogs that a job opens.
''' </summary>
Public Module Harness
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly DatabaseFile As String = Path.Combine(Folder, "AutoETag.accdb")

    Public Sub PlaceSchema()
        File.Copy(Path.Combine(Folder, "schema", "dbschema.ini"), Path.Combine(Folder, "dbschema.ini"), True)
    End Sub

    Public Sub FreshDatabase()
        File.Delete(DatabaseFile)
        PlaceSchema()
        data = New datahelper With {.LoginInfo = GetDataLogin()}
        VerifyDatabase()
        ' The program's start makes the shared folder of its logs.
        Directory.CreateDirectory(CommonDataPath)
        WorkingOffline = False
        ' Nothing listens here: the tag server and the state service are out of reach.
        aetws.Url = "http://127.0.0.1:9/Service.asmx"
        aet.Url = "http://127.0.0.1:9/WebServiceInitialize"
    End Sub

    Public Function Rows(ByVal sql As String) As DataRowCollection
        Return data.ExecuteDataset(data.GetConnectionString, sql).Tables(0).Rows
    End Function

    Public Sub SaveSetup(ByVal url As String, ByVal license As String)
        data.ExecuteNonQuery(data.GetConnectionString, "INSERT INTO Setup (URL, AccountID, [Password], PIN, LicenseNo) VALUES (?, 'dealer1', 'secret', '1234', ?)", {url, license})
    End Sub

    Public Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each inner As Control In AllControls(c)
                Yield inner
            Next
        Next
    End Function

    ''' <summary>Calls one of the form's own private methods.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Runs work and closes each modal window it opens (message boxes and dialogs), first letting
    ''' answer act on it; returns their captions in order.
    ''' </summary>
    Public Function ClosingDialogs(ByVal work As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim captions As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso f.Visible AndAlso seen.Add(f) Then
                                           captions.Add(f.Text)
                                           If answer IsNot Nothing Then answer(f)
                                           If f.Visible Then f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return captions
    End Function
End Module
