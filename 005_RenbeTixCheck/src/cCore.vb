' Exposes the primary form and three settings kept in the program's INI store. Rx4WInput keeps its
' value in a field and writes it through to the General section on every set. Site and
' SiteRevision keep no field and go to the User section on every get and set.
Imports RenbeTix.Support

Partial Friend Class cCore

    Private mfrm_Primary As fCore


#Region " Application Shortcuts "

    Friend ReadOnly Property fPrimary() As fCore
        Get
            'return reference to primary form from the global resource
            Return mfrm_Primary
        End Get
    End Property

#End Region

#Region " Import Rx4W Files "

    Private mst_Rx4WInput As String
    Friend Property Rx4WInput() As String
        Get
            ' The getter reads only the field, never the INI file, so the value comes from the
            ' last set made on this object.
            Return mst_Rx4WInput
        End Get
        Set(ByVal ast_Value As String)
            mst_Rx4WInput = ast_Value
            fo_Core.Ini.Write(RenbeTix.Support.cEnum.Section.General, RenbeTix.Support.cEnum.Key.Rx4WInput, ast_Value)
        End Set
    End Property

#End Region
#Region " Site "

    Friend Property Site() As Integer
        Get
            ' Read from the INI store on each access with no cached copy; CInt converts whatever
            ' Ini.Read returns, and no default is applied here.
            Return CInt(fo_Core.Ini.Read(cEnum.Section.User, cEnum.Key.Site))
        End Get
        Set(ByVal Value As Integer)
            fo_Core.Ini.Write(cEnum.Section.User, cEnum.Key.Site, Value)
        End Set
    End Property
#End Region
#Region " Site Revision "

    Friend Property SiteRevision() As Integer
        Get
            Return CInt(fo_Core.Ini.Read(cEnum.Section.User, cEnum.Key.SiteRevision))
        End Get
        Set(ByVal ai_Value As Integer)
            fo_Core.Ini.Write(cEnum.Section.User, cEnum.Key.SiteRevision, ai_Value)
        End Set
    End Property
#End Region

End Class
