''' <summary>TheaterBLL's save rules, against the database.</summary>
Public Class TheaterBLLTests

    ''' <summary>
    ''' Builds a row of type EQ for user TESTER and hospital HO1, on booking 201 unless another is
    ''' given.
    ''' </summary>
    Private Shared Function Row(code As String, priority As Integer, saved As Boolean, removed As Boolean, Optional tbSlno As Long = 201) As ResourcesAssignmentDto
        Return New ResourcesAssignmentDto With {.TheatBookSlNo = tbSlno, .ResourceType = "EQ", .EquipmentCode = code,
            .PriorityOrder = priority, .UserCode = "TESTER", .HoCode = "HO1", .Saved = saved, .Removed = removed}
    End Function

    <Fact>
    Public Sub SaveDeletesRemovedRowsAndStoresTheOthersWithTheirPriorities()
        Dim bll As New TheaterBLL
        Assert.True(bll.SaveEquipmentsAssignments(New List(Of ResourcesAssignmentDto) From {Row("EQ001", 1, False, False), Row("EQ002", 2, False, False)}))
        ' EQ001 is removed, then added again after the kept EQ002, which moves up.
        Assert.True(bll.SaveEquipmentsAssignments(New List(Of ResourcesAssignmentDto) From {
            Row("EQ001", 1, True, True), Row("EQ002", 1, True, False), Row("EQ001", 3, False, False)}))
        ' Rows run in list order, so EQ001's delete comes before its new insert, while EQ002's
        ' insert updates its priority through ON DUPLICATE KEY UPDATE.
        Assert.Equal({"EQ002:1", "EQ001:3"}, EquipmentAssignmentsTests.Stored("201"))
        ' The read filters on HO_CODE, so a different hospital sees none of booking 201's rows.
        Assert.Empty(bll.GetEquipmentAssignmentsByTb_Slno("HO2", "201").Rows)
    End Sub

    <Fact>
    Public Sub AFailedRowStoresNoneOfTheList()
        ' The first row is inserted before the long code fails; the transaction is never
        ' committed, so booking 202 ends with nothing stored.
        Assert.False((New TheaterBLL).SaveEquipmentsAssignments(New List(Of ResourcesAssignmentDto) From {
            Row("EQ001", 1, False, False, 202), Row(New String("X"c, 30), 2, False, False, 202)}))
        Assert.Empty(EquipmentAssignmentsTests.Stored("202"))
    End Sub

End Class
