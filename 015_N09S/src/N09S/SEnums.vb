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
End Class
End Namespace
