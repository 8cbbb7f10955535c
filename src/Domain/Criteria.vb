Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' The search criteria handed to a BLL's Retrieve. The hospital has a single row, so none is set.
    ''' </summary>
    Public Class Criteria
    End Class

End Namespace
