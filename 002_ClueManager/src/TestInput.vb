''' <summary>
''' Tells whether a text is a number by Visual Basic's IsNumeric rules.
''' </summary>
Public Class TestInput

    Public Shared Function IsNumber(ByVal text As String) As Boolean
        Return IsNumeric(text)
    End Function

End Class
