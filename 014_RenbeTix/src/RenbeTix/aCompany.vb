Namespace RenbeTix
''' <summary>
''' The common file's company list (table aCompany). enuStatus holds its Status values: 1 for a
''' company in use, 3 for one archived (hidden from the company list unless archived companies are
''' shown), as CompanySelectForm and N09U read them.
''' </summary>
Public NotInheritable Class aCompany
    Public Enum enuStatus As Integer
        Current = Support.cEnum.Status.Active
        Hidden = Support.cEnum.Status.Archive
    End Enum
End Class
End Namespace
