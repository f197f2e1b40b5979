' Makes the sample server that stands in for the accounting system's SQL Server and its data:
' the folder "localhost" holding an empty program database PJBILL (the program makes PJBILLFORMAT
' in it) and the company database DEMO01, filled by company.sql beside this exe.
' Usage: MakeSample <servers folder>, the folder that PROJECTBILL_SQLSERVERS names for the program.
Public Module MakeSample

    Public Const CompanyConnection As String = "Provider=SQLOLEDB.1;Password=x;Persist Security Info=True;User ID= sa;Initial Catalog=DEMO01;Data Source=localhost"

    Sub Main(ByVal args As String())
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: MakeSample <servers folder>")
            Environment.Exit(2)
        End If
        Make(args(0))
        Console.WriteLine("made " & IO.Path.Combine(IO.Path.GetFullPath(args(0)), "localhost"))
    End Sub

    ''' <summary>
    ''' Makes serversFolder\localhost from nothing, deleting any earlier one first.
    ''' </summary>
    Public Sub Make(ByVal serversFolder As String)
        Dim servers As String = IO.Path.GetFullPath(serversFolder)
        Dim server As String = IO.Path.Combine(servers, "localhost")
        If IO.Directory.Exists(server) Then IO.Directory.Delete(server, True)
        IO.Directory.CreateDirectory(server)
        ' A zero-byte file is an empty SQLite database; the stand-in opens only files that exist.
        IO.File.WriteAllBytes(IO.Path.Combine(server, "PJBILL.db"), New Byte() {})
        IO.File.WriteAllBytes(IO.Path.Combine(server, "DEMO01.db"), New Byte() {})

        Dim script As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "company.sql"))
        Dim before As String = Environment.GetEnvironmentVariable("PROJECTBILL_SQLSERVERS")
        Environment.SetEnvironmentVariable("PROJECTBILL_SQLSERVERS", servers)
        Dim cn As New ADODB.Connection
        Try
            cn.Open(CompanyConnection)
            cn.Execute(script)
        Finally
            If cn.State = 1 Then cn.Close()
            Environment.SetEnvironmentVariable("PROJECTBILL_SQLSERVERS", before)
        End Try
    End Sub
End Module
