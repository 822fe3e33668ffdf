''' <summary>
''' Today's appointments of the operator (CALENDER rows, misc1 'aptm'): AppointMentListForm
''' reloads them after each change and AnimationPopupForm pops up the ones not shown yet.
''' </summary>
Module AppointmentModule
    Public appDt As DataTable
End Module
