Namespace N09S
Public Class SEnums
    ''' <summary>
    ''' These enums are Short-backed and numbered from 1, so 0 matches no member.
    ''' </summary>
    Enum ppNotes As Short
        Copy = 1
        DontCopy = 2
        StopAndAsk = 3
    End Enum

    Enum ppInactive As Short
        CopyActive = 1
        CopyInactive = 2
        CopyArchive = 3
        DontCopy = 4
        StopAndAsk = 5
    End Enum

    ''' <summary>
    ''' Record status values the conversion queries use: a live row holds Active (1), as every
    ''' payroll query does, and a deleted one Deleted.
    ''' </summary>
    Enum rStatus
        iOpen = RenbeTix.Support.cEnum.Status.Active
        iDeleted = RenbeTix.Support.cEnum.Status.Deleted
    End Enum
End Class

''' <summary>
''' aPyLv.UseEarn under the names clsConNemesis_Employee uses (cEnum.LvUseEarn).
''' </summary>
Public Enum UseEarn As Byte
    Earned = RenbeTix.Support.cEnum.LvUseEarn.Earn
    Used = RenbeTix.Support.cEnum.LvUseEarn.Use
End Enum
End Namespace
