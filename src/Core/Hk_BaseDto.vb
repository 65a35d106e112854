Namespace Cylaza.Mediware.CAS.Core
    Public Class Hk_BaseDto
        ' Completion of a cleaning request for a location or a room (bed).
        Public Class CleaningRequestDto
            Public Property sEmpId As String
            Public Property dtCleanedDate As DateTime
            Public Property sRemarks As String
            Public Property sCleanedLocation As String
            Public Property sbedcode As String
            Public Property cStatus As String
            Public Property MH_CODE As String
        End Class
    End Class
End Namespace
