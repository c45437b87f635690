Namespace Global.AC01

    ''' <summary>
    ''' Message texts and types from SYS_Message.
    ''' </summary>
    Public Class SysMessages
        Private ReadOnly dal As New DataAccessLayer

        ''' <summary>
        ''' Built as ShowMessageBox builds it: MessageCode and " - ", every XX replaced by parm1 and a
        ''' closing YY by parm2. Nothing when no row has MessageCode2 = code.
        ''' </summary>
        Public Function fGetSysMessage(ByVal parm1 As String, ByVal parm2 As String, ByVal code As String) As String
            Dim table As DataTable = dal.GetDataTable("SELECT MessageCode + ' - ' + SUBSTRING(REPLACE(Description, 'XX', @parm1), 1, LEN(REPLACE(Description, 'XX', @parm1)) - 2) + REPLACE(RIGHT(Description, 2), 'YY', @parm2) AS Message FROM SYS_Message WHERE MessageCode2 = @code",
                                                      DataAccessLayer.Param("@parm1", parm1), DataAccessLayer.Param("@parm2", parm2), DataAccessLayer.Param("@code", code))
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return Nothing
            Return table.Rows(0)("Message").ToString.Trim
        End Function

        Public Function fGetmessageType(ByVal code As String) As String
            Dim table As DataTable = dal.GetDataTable("SELECT MessageType FROM SYS_Message WHERE MessageCode2 = @code", DataAccessLayer.Param("@code", code))
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return Nothing
            Return table.Rows(0)("MessageType").ToString.Trim
        End Function
    End Class

    ''' <summary>
    ''' The same messages under the name the entry screen uses.
    ''' </summary>
    Public Class MessageInterface
        Inherits SysMessages
    End Class

End Namespace
