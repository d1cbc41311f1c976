Namespace EvvavoLicenseAdmin
''' <summary>
''' STAND-IN: the program's hidden string table is not part of this source. Every member that the
''' other files call returns an empty string here; nothing is decoded.
''' </summary>
Friend NotInheritable Class StringTable
    ''' <summary>
    ''' Each property here is a Shared ReadOnly auto-property. Its initializer runs once, when the
    ''' class is first used, and nothing outside the class can assign it, so every caller reads the
    ''' same value for the life of the process.
    ''' </summary>
    Friend Shared ReadOnly Property DecodeText12Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText56Len4 As String = ""
    Friend Shared ReadOnly Property DecodeText86Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText86Len40 As String = ""
    Friend Shared ReadOnly Property DecodeText180Len46 As String = ""
    Friend Shared ReadOnly Property DecodeText226Len18 As String = ""
    Friend Shared ReadOnly Property DecodeText244Len10 As String = ""
    Friend Shared ReadOnly Property DecodeText278Len76 As String = ""
    Friend Shared ReadOnly Property DecodeText354Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText380Len86 As String = ""
    Friend Shared ReadOnly Property DecodeText388Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText390Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText588Len32 As String = ""
    Friend Shared ReadOnly Property DecodeText592Len28 As String = ""
    ''' <summary>
    ''' The number after Len is part of the member name only; no code here checks it against the
    ''' returned string.
    ''' </summary>
    Friend Shared ReadOnly Property DecodeText726Len118 As String = ""
    Friend Shared ReadOnly Property DecodeText856Len36 As String = ""
    Friend Shared ReadOnly Property DecodeText952Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText958Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText966Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText1000Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText1002Len28 As String = ""
    Friend Shared ReadOnly Property DecodeText1080Len2 As String = ""
    Friend Shared ReadOnly Property DecodeText1186Len40 As String = ""
    Friend Shared ReadOnly Property DecodeText1408Len28 As String = ""
    Friend Shared ReadOnly Property DecodeText1494Len18 As String = ""
    Friend Shared ReadOnly Property DecodeText1626Len52 As String = ""
    Friend Shared ReadOnly Property DecodeText1692Len44 As String = ""
    Friend Shared ReadOnly Property DecodeText1848Len26 As String = ""
    Friend Shared ReadOnly Property DecodeText1968Len44 As String = ""
    Friend Shared ReadOnly Property DecodeText2092Len22 As String = ""
    Friend Shared ReadOnly Property DecodeText2124Len142 As String = ""
    Friend Shared ReadOnly Property DecodeText2502Len86 As String = ""
    Friend Shared ReadOnly Property DecodeText2644Len78 As String = ""
    ''' <summary>
    ''' Any member added for a new caller must follow the same Friend Shared ReadOnly pattern,
    ''' because callers reach these values through the class name without creating an instance.
    ''' </summary>
    Friend Shared ReadOnly Property DecodeText2792Len56 As String = ""
End Class
End Namespace
