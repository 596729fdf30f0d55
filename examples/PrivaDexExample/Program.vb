' PrivaDex example: opens a RenbeTix company through PrivaDex and lists its employees.
' PrivaDex finds the data folder in the registry value HKLM\SOFTWARE\RenbeTix\2009 "JET Folder",
' which the payroll program writes at setup. Argument: the company name (default: the first one).
Module Program

    Sub Main(ByVal args() As String)
        If Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RenbeTix\2009") Is Nothing Then
            Console.WriteLine("RenbeTix 2009 is not set up here (no HKLM\SOFTWARE\RenbeTix\2009 key).")
            Environment.ExitCode = 1
            Return
        End If
        Dim companies As DataTable = PrivaDex.Company.GetCompanies().Tables("Company")
        If companies.Rows.Count = 0 Then
            Console.WriteLine("No company is set up.")
            Return
        End If
        Dim name As String = If(args.Length > 0, args(0), CStr(companies.Rows(0)("Name")))
        Dim company As New PrivaDex.Company(name, True)
        Console.WriteLine("Company: " & company.Name)
        For Each row As DataRow In PrivaDex.Employee.GetEmployees().Tables("Employee").Rows
            Console.WriteLine("  {0,-6} {1}, {2}  {3}", row("Id"), row("LastName"), row("FirstName"), row("SSAN"))
        Next
        company.Close()
    End Sub

End Module
