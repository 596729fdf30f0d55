Imports RenbeTix.Common
Imports RenbeTix.Support

Namespace Payroll
''' <summary>
''' What the setup program holds for its whole run: the program settings, the company being
''' converted, the operator and the main form. The files name each one in several ways; the
''' short names below are the same objects as the mo_ fields.
''' </summary>
Friend Module AppSession
    Public mo_Application As cProgram
    Public mo_Company As CompanyData
    Public mo_OperatorLogin As cUser
    Public mo_Operator As CoreType
    Public mo_MainForm As Form
    Public mo_FormStack As New cFormStack

    Public ReadOnly Property pro() As cProgram
        Get
            Return mo_Application
        End Get
    End Property

    Public ReadOnly Property pnApplication() As cProgram
        Get
            Return mo_Application
        End Get
    End Property

    Public ReadOnly Property un() As cProgram
        Get
            Return mo_Application
        End Get
    End Property

    Public ReadOnly Property pnCompany() As CompanyData
        Get
            Return mo_Company
        End Get
    End Property

    Public ReadOnly Property AppCompany() As CompanyData
        Get
            Return mo_Company
        End Get
    End Property

    Public ReadOnly Property Database() As CompanyData
        Get
            Return mo_Company
        End Get
    End Property

    Public ReadOnly Property CurrentUser() As cUser
        Get
            Return mo_OperatorLogin
        End Get
    End Property

    Public ReadOnly Property AppMain() As CoreType
        Get
            Return mo_Operator
        End Get
    End Property

    Public ReadOnly Property MainForm() As Form
        Get
            Return mo_MainForm
        End Get
    End Property

    Public ReadOnly Property sty() As Form
        Get
            Return mo_MainForm
        End Get
    End Property

    Public ReadOnly Property cProg() As cFormStack
        Get
            Return mo_FormStack
        End Get
    End Property
End Module
End Namespace

Namespace Reports
''' <summary>
''' The company database under the names EducationRecord and IncomeList use. Inside
''' Reports this module is found before System.AppContext.
''' </summary>
Friend Module AppContext
    Public ReadOnly Property gDatabase() As CompanyData
        Get
            Return AppSession.mo_Company
        End Get
    End Property
End Module
End Namespace
