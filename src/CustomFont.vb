''' <summary>
''' The LED font is not shipped with the program, so the family is asked of the installed fonts,
''' which give their default family where it is missing.
''' </summary>
Public Class CustomFont

    Public Shared Function GetInstance(size As Single, style As FontStyle, familyName As String) As Font
        Return New Font(familyName, size, style)
    End Function

End Class
