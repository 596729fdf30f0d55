Imports RenbeTix.Support

Namespace Reports

''' <summary>
''' The 1099 report for one form: the File menu and the 1099 selection form create it with the
''' form's report identifier (MISC, DIV, INT or R), which ShowSelector and the setup read as
''' Identifier2.
''' </summary>
Partial Class TaxFormsReport
    Friend Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        MyBase.New()
        Identifier2 = ae_Identifier
        ReportTitle = GetFormTitle(ae_Identifier)
        HelpTopic = prName
        IsForm = True
        CanChangeLayout = HasPermission()
        DateStart2 = cGen.FirstDateOfQuarter(0)
        DateEnd2 = cGen.LastDateOfQuarter(3)
        ApplyPrinterSettings(True, False, "**", 0)
    End Sub
End Class

''' <summary>
''' RunReport() is what the menus call: ShowReport, the entry with the date prompt.
''' </summary>
Partial Class GeneralLedgerReport2
    Public Sub RunReport()
        ShowReport()
    End Sub
End Class

End Namespace
