Imports System.Security.Principal
Imports System.Threading

Public Class AdminPrivileges

    Public Shared Function AuthCheck() As Boolean
        'these lines need to be first and an exact match or the process will 
        ' throw an exception of "Application tries to access role info when none is defined." 
        ' until after a call is made to SetPrincipalPolicy
        System.AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        ' The cast only works because the policy set above makes Thread.CurrentPrincipal a
        ' WindowsPrincipal for this domain.
        Dim wp As WindowsPrincipal = CType(Thread.CurrentPrincipal, WindowsPrincipal)
        'BuiltInRole.Administrator is the key item we're checking for
        Return wp.IsInRole(WindowsBuiltInRole.Administrator)
    End Function

    Public Shared Function LogonUser() As String
        Dim user As WindowsIdentity = WindowsIdentity.GetCurrent()
        Return user.Name()
    End Function

End Class
