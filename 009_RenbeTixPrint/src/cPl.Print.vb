' The layouts of 009 that N09P's ReportPrinterBase.PrintPage creates and then calls Print on:
' each (but the notice page) draws the report's rows on this page through the list layout (cPrBase.PrintRows).

Partial Class cPlMC_Efile94xLog

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_ExLog

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_ExSetup

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_ExSetupExpanded

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_ImLog

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_Intercept

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_MM1099Journal

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_MM1099Log

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_NoPermission

    ' The notice page printed in place of a report the user may not print.
    Public Sub Print()
        NoPermission(LPos, TPos)
    End Sub

End Class

Partial Class cPlMC_PmtEFTPSBatch_Journal

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_PmtEFTPSBatch_Log

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_PmtList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_Preview

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_SummaryEmailLog

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMC_TmLog

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMM_CT_XmitForm

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMM_US_W2_Journal

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMM_XX_EFile_Journal

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMM_XX_Journal

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlMM_XX_Log

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlRM_Billing

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlRM_Notes

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTL_LogOnSummary

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoCmpList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoDedList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoDpoList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoIncList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoLvList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_CoTaxList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_EmDedList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_EmIncList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_PaRecord

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_PgGUID

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_PyRecord

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_RcCmpList

    Public Sub Print()
        PrintRows()
    End Sub

End Class

Partial Class cPlTS_RcTaxList

    Public Sub Print()
        PrintRows()
    End Sub

End Class
