' Reads and updates the entry conditions of PayType rows (start character, valid length range,
' numeric-only and manual-payment flags) over a connection the caller has already opened. Both
' readers share one column list and FillTable, so they return tables of the same shape. The update
' writes the five condition columns of the row with the given PayTypeID, with every value passed
' as a parameter.
Namespace POSMySQL.POSControl
    Public Module OtherSystemAdapter
        ''' <summary>
        ''' Callers append a WHERE or ORDER BY clause, so this text must not end with one.
        ''' </summary>
        Private Const SelectPayType As String = "SELECT PayTypeID, DisplayName, StartCharacter, ValidLength_Start, ValidLength_End, NumericOnly, IsManualPayment FROM PayType"

        Public Function ListBuzzeBeePaymentCondition(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal payTypeID As Integer) As DataTable
            Dim cmd As New MySqlCommand(SelectPayType & " WHERE PayTypeID = @PayTypeID", objCnn)
            cmd.Parameters.AddWithValue("@PayTypeID", payTypeID)
            ' An unknown PayTypeID gives an empty table rather than an error.
            Return FillTable(cmd)
        End Function

        Public Function ListBuzzeBeePaymentType(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As DataTable
            Return FillTable(New MySqlCommand(SelectPayType & " ORDER BY PayTypeID", objCnn))
        End Function

        Public Sub UpdateBuzzeBeePaymentCondition(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal payTypeID As Integer, ByVal startCharacter As String,
                                                  ByVal validLength_Start As Integer, ByVal validLength_End As Integer, ByVal numericOnly As Integer, ByVal isManualPayment As Integer)
            Dim cmd As New MySqlCommand("UPDATE PayType SET StartCharacter = @StartCharacter, ValidLength_Start = @ValidLength_Start, ValidLength_End = @ValidLength_End, " &
                                        "NumericOnly = @NumericOnly, IsManualPayment = @IsManualPayment WHERE PayTypeID = @PayTypeID", objCnn)
            cmd.Parameters.AddWithValue("@StartCharacter", startCharacter)
            cmd.Parameters.AddWithValue("@ValidLength_Start", validLength_Start)
            cmd.Parameters.AddWithValue("@ValidLength_End", validLength_End)
            cmd.Parameters.AddWithValue("@NumericOnly", numericOnly)
            cmd.Parameters.AddWithValue("@IsManualPayment", isManualPayment)
            cmd.Parameters.AddWithValue("@PayTypeID", payTypeID)
            ' When no row has this PayTypeID, zero rows change and nothing is raised.
            cmd.ExecuteNonQuery()
        End Sub

        Private Function FillTable(ByVal cmd As MySqlCommand) As DataTable
            Dim dt As New DataTable
            ' Fill leaves an already open connection open, so the caller still owns closing it.
            Call New MySqlDataAdapter(cmd).Fill(dt)
            Return dt
        End Function
    End Module
End Namespace
