''' <summary>
''' The check part's helpers: everything of RenbeTix.Support.cGen, plus the help call with its own
''' help file (cmdHelp) and the translation of a coded field value for display (cGridCell).
''' </summary>
Friend Class cGen
    Inherits RenbeTix.Support.cGen

    ''' <summary>
    ''' Opens the topic of the help file as_File (a name in the program's folder, or a full path).
    ''' </summary>
    Public Overloads Shared Sub ShowHelpTopic(ByVal ao_Form As Form, ByVal as_File As String, ByVal as_Topic As String)
        Dim ls_HelpFileName As String = as_File
        If Not ls_HelpFileName.Contains("\") Then ls_HelpFileName = Application.StartupPath & "\" & as_File
        Help.ShowHelp(ao_Form, ls_HelpFileName, HelpNavigator.Topic, as_Topic & ".htm")
    End Sub

    ''' <summary>
    ''' The display text of a stored value of the kind ae_Id names.
    ''' </summary>
    Public Shared Function Translate(ByVal ae_Id As RenbeTix.Support.cEnum.ComboBox, ByVal as_Value As String) As String
        Select Case ae_Id
            Case RenbeTix.Support.cEnum.ComboBox.Status
                Return StatusAsString(CType(CInt(Val(as_Value)), RenbeTix.Support.cEnum.Status))
            Case RenbeTix.Support.cEnum.ComboBox.Frequency
                Return FrequencyAsString(CType(CInt(Val(as_Value)), RenbeTix.Support.cEnum.Frequency))
            Case RenbeTix.Support.cEnum.ComboBox.State
                Return StateName(as_Value)
            Case RenbeTix.Support.cEnum.ComboBox.Sex
                Return SexAsString(as_Value)
            Case Else
                Return as_Value
        End Select
    End Function

End Class
