Option Strict On
Option Explicit On

' The exceptions PrivaDex throws to the programs that call it. Each carries a default message,
' or the message and inner exception given at the throw.

''' <summary>
''' Thrown when a method needs go_Company open and it is not.
''' </summary>
Public Class CompanyNotOpenException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("No company is open.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when clsCo.Open finds no company record, no database file, or cannot open it.
''' </summary>
Public Class CompanyCouldNotBeOpenedException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The company could not be opened.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when Company finds a stored version below 3.09.2.04.
''' </summary>
Public Class CompanyVersionException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The company data is from a version that cannot be opened.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when an imported payroll document has a data version below the one it needs.
''' </summary>
Public Class DataVersionInvalidException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The data version is not valid.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no aCoDp row has the Id, abbreviation or GUID asked for.
''' </summary>
Public Class DepartmentNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The department was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no employee row has the Id, SSAN or GUID asked for.
''' </summary>
Public Class EmployeeNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The employee was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no recipient row has the SSAN or FEIN asked for.
''' </summary>
Public Class RecipientNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The recipient was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no aCkAct row has the Id or account number asked for.
''' </summary>
Public Class AccountNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The checking account was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no aCoState row has the Id or abbreviation asked for.
''' </summary>
Public Class CompanyStateNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The company state was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no aCoInc row has the Id or GUID asked for.
''' </summary>
Public Class CompanyIncomeNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The company income was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when no aCoCmp row has the Id or GUID asked for.
''' </summary>
Public Class CompanyCompensationNotFoundException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The company compensation was not found.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when a pay date falls outside the program year.
''' </summary>
Public Class PayDateInvalidException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The pay date is not valid.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when a report's dates fall outside the program year.
''' </summary>
Public Class InvalidReportingDateException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The reporting dates are not valid.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when an imported payroll document holds no Payroll_Record nodes.
''' </summary>
Public Class NoPayrollDataException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("There is no payroll data.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class

''' <summary>
''' Thrown when a record is saved without a last name.
''' </summary>
Public Class NoLastNameException
    Inherits ApplicationException

    Public Sub New()
        MyBase.New("The last name is missing.")
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
        MyBase.New(Message, InnerException)
    End Sub

End Class
