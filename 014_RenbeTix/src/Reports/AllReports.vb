' Declares the all-reports entry as a ReportPrinterBase with identifier rnAllReports, the title
' "All Reports" and a changeable layout.
Namespace Reports
    Friend Class AllReports : Inherits ReportPrinterBase ' rgAll 
        Friend Sub New()
            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.rnAllReports
            ReportTitle = "All Reports"
            CanChangeLayout = True
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub
    End Class
End Namespace
