Imports Cylaza.Mediware.CAS.Domain

''' <summary>The rules of the patient number's stored form.</summary>
Public Class PatientNumberTests

    ''' <summary>
    ''' Only letters followed by digits, at most ten characters, get padded: abc12345678 is eleven
    ''' long, while a1b2 and a leading space break the pattern, so these are only upper-cased.
    ''' </summary>
    <Theory>
    <InlineData("ab12", "AB00000012")>
    <InlineData("12", "0000000012")>
    <InlineData("AB00000012", "AB00000012")>
    <InlineData("abc12345678", "ABC12345678")>
    <InlineData("a1b2", "A1B2")>
    <InlineData(" ab12", " AB12")>
    <InlineData("", "")>
    Public Sub PatientNumberConvertPadsOnlyLettersThenDigits(ByVal typed As String, ByVal stored As String)
        Assert.Equal(stored, New PatientBLL().PatientNumberConvert(typed))
    End Sub

End Class
