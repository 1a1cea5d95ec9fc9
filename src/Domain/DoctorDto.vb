Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>A doctor as the pages show one: salutation, name and qualification.</summary>
    Public Class DoctorDto
        Public Property Salutation As String
        Public Property DocName As String
        Public Property DocQualification As String
    End Class

End Namespace
