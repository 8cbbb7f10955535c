Namespace Cylaza.Mediware.CAS.Domain

    Public Class HospitalBLL

        ''' <summary>
        ''' objCriteria is never read: every row of the hospital table becomes one HospitalDto, in
        ''' the order the database returns them.
        ''' </summary>
        Public Function Retrieve(ByVal objCriteria As Criteria) As List(Of HospitalDto)
            Dim lst As New List(Of HospitalDto)
            For Each row As DataRow In FillTable("SELECT hoc_decimal FROM hospital").Rows
                ' CInt throws on a null hoc_decimal.
                lst.Add(New HospitalDto With {.HospitalDecimal = CInt(row("hoc_decimal"))})
            Next
            Return lst
        End Function

    End Class

End Namespace
