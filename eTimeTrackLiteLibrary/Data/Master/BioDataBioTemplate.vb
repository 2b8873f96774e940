Namespace Data.Master
    ''' <summary>A biometric template (face, finger or palm) of a user, as devices send and receive it.</summary>
    Public Class BioDataBioTemplate
        Public Property BiodataIndex As Integer
        Public Property BiodataTemplate As String = ""
        Public Property BiodataType As String = ""
        Public Property Biotype As String = ""
        Public Property Valid As Integer
        Public Property Version As String = ""
    End Class
End Namespace
