Option Explicit On
Option Strict On

''' <summary>
''' Where the check number stands in the MICR on-us field (cCkAct.MICROnUsCheckNoOption, stored in
''' aCkAct.MICROnUsCheckNoOption). Undefined (0, the stored default) means no side has been chosen.
''' </summary>
Public Enum eMICROnUsCheckNoOption As Short
    Undefined = 0
    Leading = 1
    Trailing = 2
End Enum
