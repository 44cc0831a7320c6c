Imports Microsoft.VisualBasic
Imports System.Diagnostics

Public Class Email

    Public Shared Function Open(ByVal EmailAddress As String, Optional ByVal Subject As String = "", Optional ByVal Body As String = "") As Boolean

        Dim ret As Boolean = True
        Dim mailstr As String

        '   Create full mailto: string
        mailstr = EmailAddress

        If LCase(Left(mailstr, 7)) <> "mailto:" Then
            mailstr = "mailto:" & mailstr
        End If

        If Subject <> "" Then
            ' Subject and body are escaped, so characters such as & or # in them stay text.
            mailstr &= "?subject=" & Uri.EscapeDataString(Subject)
        End If

        If Body <> "" Then
            mailstr &= IIf(Subject = "", "?", "&") & "body=" & Uri.EscapeDataString(Body)
        End If

        Try
            ' Any failure to start the registered mail handler returns False instead of throwing.
            Process.Start(mailstr)
        Catch
            ret = False
        End Try

        Open = ret

    End Function

End Class
