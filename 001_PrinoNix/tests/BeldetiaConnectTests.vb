Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Web.Services.Protocols
Imports PrinoNix.se.beldetia.secure
Imports Xunit

' Starts the web service's stand-in (stubs/BeldetiaService) on a free port and keeps what it prints.
Public Class ServiceFixture
    Implements IDisposable

    ''' <summary>
    ''' Endpoint of the local service process, on a port found free when the fixture is built.
    ''' </summary>
    Public ReadOnly Url As String
    ''' <summary>
    ''' Every line the service writes to standard output, in arrival order. It is filled on a reader
    ''' thread, so all access locks the list itself.
    ''' </summary>
    Public ReadOnly Printed As New List(Of String)
    Private ReadOnly service As Process

    Public Sub New()
        ' Port 0 makes the OS choose a free port. Stopping the listener at once frees that number
        ' for the service process to bind.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Url = "http://localhost:" & port & "/BeldetiaConnect.asmx"
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BeldetiaService.exe")
        ' Output has to be redirected, which needs UseShellExecute False, or OutputDataReceived
        ' never fires. The port is passed as the program's first argument.
        service = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim listening As New ManualResetEvent(False)
        ' A Nothing line marks the end of output and is dropped. The service prints its listening
        ' line only after its listener starts, so the first line means requests can be sent.
        AddHandler service.OutputDataReceived, Sub(sender, e)
                                                   If e.Data Is Nothing Then Return
                                                   SyncLock Printed
                                                       Printed.Add(e.Data)
                                                   End SyncLock
                                                   listening.Set()
                                               End Sub
        service.BeginOutputReadLine()
        ' If no line arrives within 20 seconds, the fixture fails, and with it every test in the
        ' class.
        Assert.True(listening.WaitOne(20000), "the stand-in did not start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service loops forever, so it is killed rather than waited for.
        service.Kill()
        service.Dispose()
    End Sub
End Class

''' <summary>
''' xUnit shares one ServiceFixture across these tests but builds this class anew for each test, so
''' each test gets a fresh client.
''' </summary>
Public Class BeldetiaConnectTests
    Implements IClassFixture(Of ServiceFixture)

    Private ReadOnly fixture As ServiceFixture
    Private ReadOnly client As New BeldetiaConnect()

    Public Sub New(fixture As ServiceFixture)
        Me.fixture = fixture
        client.Url = fixture.Url
        ' Without this header the service answers the token operations with a fault.
        client.TokenHeaderValue = New TokenHeader()
    End Sub

    ''' <summary>
    ''' Polls up to 50 times, 100 ms apart (about 5 seconds), because the service prints after the
    ''' call returns. Gives the first line with the prefix, or Nothing. Sleeping outside the lock
    ''' lets the reader thread add lines meanwhile.
    ''' </summary>
    Private Function PrintedLine(start As String) As String
        For attempt As Integer = 1 To 50
            SyncLock fixture.Printed
                Dim line As String = fixture.Printed.FirstOrDefault(Function(l) l.StartsWith(start))
                If line IsNot Nothing Then Return line
            End SyncLock
            Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Hello()
        Assert.Equal("Hello World", client.HelloWorld())
        Assert.Equal("Hello Beldetia", client.HelloWhat("Beldetia"))
    End Sub

    <Fact>
    Public Sub Alterations()
        Dim id As Guid = Guid.NewGuid()
        ' The text operations echo their arguments as an XML string, with element names taken from
        ' the SOAP parameter names.
        Assert.Equal("<GetAlterations><CID>7</CID></GetAlterations>", client.GetAlterations(7))
        Assert.Equal("<GetAlterationsWithGUID><CID>7</CID><GUID>" & id.ToString() & "</GUID></GetAlterationsWithGUID>", client.GetAlterationsWithGUID(7, id))
        ' The service answers True only when every argument is non-empty, so the empty string
        ' gives False.
        Assert.True(client.ConfirmAlterations(7, "<Alteration/>"))
        Assert.False(client.ConfirmAlterations(7, ""))
    End Sub

    <Fact>
    Public Sub Attendance()
        Assert.Equal("<GetAttendance><CompanyNo>12</CompanyNo></GetAttendance>", client.GetAttendance(12))
        Assert.Equal("<GetSequentialAttendance><CompanyNo>12</CompanyNo></GetSequentialAttendance>", client.GetSequentialAttendance(12))
    End Sub

    <Fact>
    Public Sub LoginAndLogout()
        Assert.True(client.ConfirmLogin(12, "08:00"))
        Assert.True(client.ConfirmLogout(12, "17:00"))
    End Sub

    <Fact>
    Public Sub LeaveApplications()
        ' The argument travels as text, so its markup comes back escaped inside the result.
        Assert.Equal("<GetLeaveApplications><CID>7</CID><XmlString>&lt;Leave/&gt;</XmlString></GetLeaveApplications>", client.GetLeaveApplications(7, "<Leave/>"))
    End Sub

    <Fact>
    Public Sub Files()
        Assert.True(client.PutXmlFile("<Schema/>"))
        Assert.True(client.PutGKFile("<GK/>"))
        Assert.True(client.MoveAndRemoveOldFiles())
    End Sub

    <Fact>
    Public Sub Mail()
        client.SendMail("a@beldetia.se", "b@beldetia.se", "Rubrik", "Text", True)
        ' SendMail returns nothing, so the printed line is the only evidence of the call. The
        ' Boolean appears in XML Schema form, lowercase.
        Assert.Equal("SendMail: MailFrom=a@beldetia.se, MailTo=b@beldetia.se, MailSubject=Rubrik, MailBody=Text, Html=true", PrintedLine("SendMail:"))
    End Sub

    <Fact>
    Public Sub Worksoft()
        Assert.True(client.SynchronizeWorksoft("7", "3"))
        client.UpdatePublishDate("7", "3", #3/5/2024#)
        ' Checked with StartsWith, so nothing after the time part is compared.
        Assert.StartsWith("UpdatePublishDate: CID=7, BranchID=3, PublishDate=2024-03-05T00:00:00", PrintedLine("UpdatePublishDate:"))
    End Sub

    <Fact>
    Public Sub BackgroundCallRaisesCompletedWithItsResult()
        Dim done As New ManualResetEvent(False)
        Dim completed As GetAttendanceCompletedEventArgs = Nothing
        AddHandler client.GetAttendanceCompleted, Sub(sender, e)
                                                      completed = e
                                                      done.Set()
                                                  End Sub
        client.GetAttendanceAsync(12, "egen")
        Assert.True(done.WaitOne(20000))
        Assert.Equal("egen", completed.UserState)
        Assert.Equal("<GetAttendance><CompanyNo>12</CompanyNo></GetAttendance>", completed.Result)

        ' Reuses the event and handler. Passing the second call's user state to CancelAsync
        ' cancels it, and reading Result then throws, as it does for any cancelled
        ' AsyncCompletedEventArgs.
        done.Reset()
        client.GetAttendanceAsync(13, "avbruten")
        client.CancelAsync("avbruten")
        Assert.True(done.WaitOne(20000))
        Assert.True(completed.Cancelled)
        Assert.Throws(Of InvalidOperationException)(Function() completed.Result)
    End Sub

    <Fact>
    Public Sub CallWithoutTokenHeaderFails()
        ' The service answers with an HTTP 500 SOAP fault, which the client raises as a
        ' SoapException carrying the fault string.
        client.TokenHeaderValue = Nothing
        Dim fault As SoapException = Assert.ThrowsAny(Of SoapException)(Function() client.GetAttendance(12))
        Assert.Contains("GetAttendance needs a TokenHeader", fault.Message)
    End Sub

    <Fact>
    Public Sub CredentialsFollowTheEndpoint()
        ' A new client takes its Url from the library settings, with UseDefaultCredentials True.
        ' Moving to another local Url keeps that value, and moving to a non-local https Url turns
        ' it off, unless it was set explicitly as below.
        Dim fromSettings As New BeldetiaConnect()
        Assert.Equal("http://localhost:8080/BeldetiaConnect.asmx", fromSettings.Url)
        Assert.True(fromSettings.UseDefaultCredentials)
        fromSettings.Url = "http://localhost:9090/BeldetiaConnect.asmx"
        Assert.True(fromSettings.UseDefaultCredentials)
        fromSettings.Url = "https://secure.beldetia.se/BeldetiaConnect.asmx"
        Assert.False(fromSettings.UseDefaultCredentials)

        Dim chosen As New BeldetiaConnect()
        chosen.UseDefaultCredentials = True
        chosen.Url = "https://secure.beldetia.se/BeldetiaConnect.asmx"
        Assert.True(chosen.UseDefaultCredentials)
    End Sub
End Class
