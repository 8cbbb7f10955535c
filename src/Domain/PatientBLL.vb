Imports System.Text.RegularExpressions

Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>
        ''' The length of a stored patient number, which the patient box allows.
        ''' </summary>
        Private Const PatientNumberLength As Integer = 10

        ''' <summary>
        ''' Turns a patient number as typed into its stored form: the letters in front, then the
        ''' digits padded with zeros to the full length, upper case. Other shapes are only upper-cased.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal sPtNo As String) As String
            Dim sUpper As String = If(sPtNo, "").ToUpper()
            Dim m As Match = Regex.Match(sUpper, "^([A-Z]*)([0-9]+)$")
            If Not m.Success OrElse sUpper.Length > PatientNumberLength Then
                Return sUpper
            End If
            Return m.Groups(1).Value & m.Groups(2).Value.PadLeft(PatientNumberLength - m.Groups(1).Length, "0"c)
        End Function

    End Class

End Namespace
