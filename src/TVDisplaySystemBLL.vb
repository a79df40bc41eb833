Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' Declares no members, so it carries no state or behaviour.
    ''' </summary>
    Public Class TVDisplaySystemBLL
    End Class
End Namespace
