Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Declares no members, so it holds no state and offers no operations.
    ''' </summary>
    Public Class SalutationBLL
    End Class

End Namespace
