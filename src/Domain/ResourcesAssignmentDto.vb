Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' One resource row of a surgery booking, as the assignments page sends it to be saved.
    ''' </summary>
    Public Class ResourcesAssignmentDto
        Public Property TheatBookSlNo As Long
        Public Property ResourceType As String
        Public Property EquipmentCode As String
        Public Property PriorityOrder As Integer
        Public Property UserCode As String
        Public Property HoCode As String
        ''' <summary>The row is already stored for the booking.</summary>
        Public Property Saved As Boolean
        ''' <summary>The user deleted the row; a saved one is to be deleted from the store.</summary>
        Public Property Removed As Boolean
    End Class

End Namespace
