Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Declares no members, so an instance holds no state or behavior.
    ''' </summary>
    Public Class EmployeeBL
    End Class

End Namespace
