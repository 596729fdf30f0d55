Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' The other names N09P's files give clsExAccount's members.
''' </summary>
Partial Class clsExAccount

    Public Shared Function GetExportAccountFromMapping(ByVal p_ExIdentifier As cEnum.ExIdentifier, _
                                                       ByVal p_ExCategory As cEnum.ExCategory, _
                                                       ByVal p_ExFamily As cEnum.ExFamily, _
                                                       ByVal p_IdItem As Integer) As String
        Return GetAnchorCode(p_ExIdentifier, p_ExCategory, p_ExFamily, p_IdItem)
    End Function

End Class
End Namespace
