Namespace Cylaza.Mediware.CAS.Core
    ' A duty plan: its dates, schedule type and one detail per day, employee and location or room.
    Public Class HK_DutyPlanDto
        Public Property SerialNo As Long
        ''' <summary>
        ''' SaveDutyPlan stores this as a one-character string, and GetDutyPlan reads back its first
        ''' character, giving the null character when the column is empty.
        ''' </summary>
        Public Property SheduleType As Char
        Public Property FromDate As DateTime
        Public Property ToDate As DateTime
        Public Property Remarks As String
        Public Property userCode As String
        Public Property EditDate As DateTime
        ''' <summary>
        ''' Starts as an empty list, so details can be added at once; GetDutyPlan fills it and
        ''' SaveDutyPlan writes one row per entry.
        ''' </summary>
        Public Property DPDetailsList As New List(Of HK_DutyPlanDetailDto)
    End Class

    Public Class HK_DutyPlanDetailDto
        Public Property ScheduleDate As DateTime
        Public Property ShiftCode As String
        Public Property EmployeeCode As String
        Public Property sWeakelyOff As String
        ''' <summary>
        ''' Zero means no location: SaveDutyPlan stores 0 as NULL and GetDutyPlan reads NULL back as
        ''' 0.
        ''' </summary>
        Public Property HospLocationCode As Long
        ''' <summary>
        ''' Empty means no room; SaveDutyPlan stores "" as NULL for BedCode and NSCode, and
        ''' GetDutyPlan reads NULL back as "".
        ''' </summary>
        Public Property BedCode As String = ""
        Public Property NSCode As String = ""
        Public Property sBldCode As String
        Public Property sFlCode As String
    End Class
End Namespace
