Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' The names frmRxDP_Department_Setup_Supp gives the deduction kinds, leave record types and
''' "other" report items; each stands for the cEnum member its sibling frmRxDP_Department_Setup
''' uses.
''' </summary>
Friend NotInheritable Class aEnum

    Friend Enum DedType As Integer
        TAX = cEnum.DeductionType.Tax
        DEDUCTION = cEnum.DeductionType.Deduction
    End Enum

    Friend Enum LvRecordType As Integer
        REGREC = cEnum.RecordType.PermanentHidden
    End Enum

    Friend Enum OtherItemType As Short
        TOTAL_INCOME = cEnum.RpPredefinedItem.TotalIncome
        TOTAL_INC_FRNG = cEnum.RpPredefinedItem.TotalIncomeLessFringe
        TOTAL_INC_REIM = cEnum.RpPredefinedItem.TotalIncomeLessReimbursemnts
        NET_PAY = cEnum.RpPredefinedItem.NetPay
        TOTAL_HOURS = cEnum.RpPredefinedItem.TotalHours
        TOTAL_PIECES = cEnum.RpPredefinedItem.TotalPieces
        TOTAL_SALES = cEnum.RpPredefinedItem.TotalSales
        ALL_TAX = cEnum.RpPredefinedItem.TotalTaxes
        ALL_DEDUCT = cEnum.RpPredefinedItem.TotalDeductions
        TAX_DEDUCT = cEnum.RpPredefinedItem.TotalTaxesAndDeductions
        LEAVE_EARNED = cEnum.RpPredefinedItem.TotalLeaveEarned
        LEAVE_USED = cEnum.RpPredefinedItem.TotalLeaveUsed
        EMPLOYEE_PAID = cEnum.RpPredefinedItem.TotalTaxes_Employee
        COMPANY_PAID = cEnum.RpPredefinedItem.TotalTaxes_Company
    End Enum

End Class
End Namespace
