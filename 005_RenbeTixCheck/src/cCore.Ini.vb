Partial Friend Class cCore

    ''' <summary>
    ''' The settings the core reads and writes: the program's, through fo_Core.Ini.
    ''' </summary>
    Friend ReadOnly Property Ini() As Common.cIni
        Get
            Return fo_Core.Ini
        End Get
    End Property

End Class
