' Calls the Beldetia web service at the address of the library's URL setting.
Imports PrinoNix.se.beldetia.secure

Module Example
    Sub Main()
        Dim service As New BeldetiaConnect()
        service.TokenHeaderValue = New TokenHeader()
        Console.WriteLine(service.HelloWhat("Beldetia"))
        Console.WriteLine(service.GetAttendance(7))
    End Sub
End Module
