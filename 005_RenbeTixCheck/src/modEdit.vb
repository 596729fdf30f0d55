Public Module modEdit
#Region "Program, Core, & Selected Variables"
    Public fo_Program As Common.cProgram   'Common program-information object
    Public fo_Core As Common.CoreType      'Program core and options
    ''' <summary>
    ''' Module-level field, so every form shares one selected item rather than holding its own copy.
    ''' </summary>
    Public fi_IdSelected As Integer        'Selected item
#End Region
End Module
