Namespace Cylaza.Mediware.CAS.Core

    Public Class PatientBLL
        ''' <summary>A patient number typed as digits alone becomes the stored form of the setting "PatientNoFormat"; any other comes back as it is.</summary>
        Public Function PatientNumberConvert(patientNo As String) As String
            If patientNo <> "" AndAlso patientNo.All(AddressOf Char.IsDigit) Then
                Return CLng(patientNo).ToString(ConfigurationManager.AppSettings("PatientNoFormat"), CultureInfo.InvariantCulture)
            End If
            Return patientNo
        End Function
    End Class

End Namespace
