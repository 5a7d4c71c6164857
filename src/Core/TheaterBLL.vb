Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' The theatre module's equipment: the equipment master, the equipment templates and the equipment
    ''' assigned to surgery bookings, in the database that the "Theatre" connection string names.
    ''' </summary>
    Public Class TheaterBLL

        Private Shared ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings("Theatre").ConnectionString
            End Get
        End Property

        Private Shared Function Query(sql As String, ParamArray parameters() As MySqlParameter) As DataTable
            Dim table As New DataTable
            Using connection As New MySqlConnection(ConnectionString), command As New MySqlCommand(sql, connection)
                command.Parameters.AddRange(parameters)
                Using adapter As New MySqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function

        ''' <summary>The templates: ETN_SLNO, ETC_DESC.</summary>
        Public Function GetEquipmentTemplateMaster() As DataTable
            Return Query("SELECT ETN_SLNO, ETC_DESC FROM EQUIPMENT_TEMPLATE ORDER BY ETC_DESC")
        End Function

        ''' <summary>A template's equipment in priority order, as rows not yet saved for a booking.</summary>
        Public Function GetEquipmentTemplateDetails(templateSlno As String) As DataTable
            Return Query("SELECT d.EQ_CODE, e.EQ_NAME, e.EQ_TYPE, d.PRIORITY AS Priority, 0 AS Removed, 0 AS Saved " &
                         "FROM EQUIPMENT_TEMPLATE_DETAIL d JOIN EQUIPMENT_MASTER e ON e.EQ_CODE = d.EQ_CODE " &
                         "WHERE d.ETN_SLNO = @templateSlno ORDER BY d.PRIORITY",
                         New MySqlParameter("@templateSlno", templateSlno))
        End Function

        ''' <summary>The equipment saved for a booking of the hospital, in priority order.</summary>
        Public Function GetEquipmentAssignmentsByTb_Slno(hoCode As String, tbSlno As String) As DataTable
            Return Query("SELECT a.RESOURCE_CODE AS EQ_CODE, e.EQ_NAME, e.EQ_TYPE, a.PRIORITY AS Priority, 0 AS Removed, 1 AS Saved " &
                         "FROM RESOURCE_ASSIGNMENT a JOIN EQUIPMENT_MASTER e ON e.EQ_CODE = a.RESOURCE_CODE " &
                         "WHERE a.TB_SLNO = @tbSlno AND a.HO_CODE = @hoCode AND a.RESOURCE_TYPE = 'EQ' ORDER BY a.PRIORITY",
                         New MySqlParameter("@tbSlno", tbSlno), New MySqlParameter("@hoCode", hoCode))
        End Function

        ''' <summary>The equipment whose name holds the text, for the page's equipment lookup.</summary>
        Public Function GetEquipmentsByName(text As String) As DataTable
            Return Query("SELECT EQ_CODE, EQ_NAME, EQ_TYPE FROM EQUIPMENT_MASTER " &
                         "WHERE EQ_NAME LIKE CONCAT('%', @text, '%') ORDER BY EQ_NAME LIMIT 20",
                         New MySqlParameter("@text", text))
        End Function

        Public Function IsSurgeryCompleted(tbSlno As String) As Boolean
            Return Query("SELECT TB_SLNO FROM THEATRE_BOOKING WHERE TB_SLNO = @tbSlno AND COMPLETED = 1",
                         New MySqlParameter("@tbSlno", tbSlno)).Rows.Count > 0
        End Function

        ''' <summary>
        ''' Stores a booking's list in one transaction: a removed row is deleted, any other row is stored
        ''' with its priority (inserted when new). False when storing fails.
        ''' </summary>
        Public Function SaveEquipmentsAssignments(assignments As List(Of ResourcesAssignmentDto)) As Boolean
            Try
                Using connection As New MySqlConnection(ConnectionString)
                    connection.Open()
                    Using transaction As MySqlTransaction = connection.BeginTransaction()
                        For Each row In assignments
                            Dim sql As String = If(row.Removed,
                                "DELETE FROM RESOURCE_ASSIGNMENT WHERE TB_SLNO = @tbSlno AND RESOURCE_TYPE = @type AND RESOURCE_CODE = @code",
                                "INSERT INTO RESOURCE_ASSIGNMENT (TB_SLNO, RESOURCE_TYPE, RESOURCE_CODE, PRIORITY, HO_CODE, USER_CODE) " &
                                "VALUES (@tbSlno, @type, @code, @priority, @hoCode, @userCode) ON DUPLICATE KEY UPDATE PRIORITY = @priority")
                            Using command As New MySqlCommand(sql, connection, transaction)
                                command.Parameters.AddWithValue("@tbSlno", row.TheatBookSlNo)
                                command.Parameters.AddWithValue("@type", row.ResourceType)
                                command.Parameters.AddWithValue("@code", row.EquipmentCode)
                                command.Parameters.AddWithValue("@priority", row.PriorityOrder)
                                command.Parameters.AddWithValue("@hoCode", row.HoCode)
                                command.Parameters.AddWithValue("@userCode", row.UserCode)
                                command.ExecuteNonQuery()
                            End Using
                        Next
                        transaction.Commit()
                    End Using
                End Using
                Return True
            Catch ex As MySqlException
                Return False
            End Try
        End Function

    End Class

End Namespace
