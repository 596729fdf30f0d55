Class XEnums
    Friend Enum NewCoStatus
        ''' <summary>
        ''' Only OK is pinned to zero; the rest count up from 1 in order, so inserting a member
        ''' renumbers those after it.
        ''' </summary>
        OK = 0
        NoName      'no company name
        NoFile      'no path to new company file
        FileExists  'file name path already exists
        CantCreateFile 'can;t create file
        NewDirRefused  'new file dir chosen not to be created
        NewDirFailed   'failed to create new dir for new file
        NoIdFound      'no CoId supplies for new company
        NoSeedFile     'no seed file name given
        NoDatabaseName 'no databse name given
        UnanticipatedError 'will use Ex.message is present
        InvalidDBName      'invalid databse name
        DBExists           'attempt to create an already existing database
    End Enum
End Class
