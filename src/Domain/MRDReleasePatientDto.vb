Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' One blocked patient-ID range that the user marked for release.
    ''' </summary>
    Public Class MRDReleasePatientDto
        Public Property BPC_BLNO As String
        Public Property BPC_OUCODE As String
        Public Property BPD_DATE As Date
    End Class
End Namespace
