' Loads the Text rows of one ItemCode from a language XML file and then looks up one text by
' TextID in a chosen language column. GetLanguageTable's result is the table that GetLanguageText
' searches, falling back to a default text.
Namespace BackOfficeSettingSQL
    Public Module BackOfficeSettingSQL
        'Language file: one Text element a text, with the attributes ItemCode, TextID, Lang1 and Lang2.
        Public Function GetLanguageDataTable(ByVal rootPath As String, ByVal fileName As String, ByVal itemCode As Integer, ByVal langID As Integer) As DataTable
            Dim ds As New DataSet
            ds.ReadXml(IO.Path.Combine(rootPath, fileName))
            ' The ItemCode is quoted because columns inferred from XML without a schema are
            ' strings, so the filter compares text, e.g. ItemCode = '5'.
            Return New DataView(ds.Tables("Text"), "ItemCode = '" & itemCode & "'", "", DataViewRowState.CurrentRows).ToTable()
        End Function

        Public Function GetLanguageText(ByVal dt As DataTable, ByVal id As Integer, ByVal columnName As String, ByVal defaultText As String) As String
            If dt Is Nothing OrElse Not dt.Columns.Contains(columnName) Then Return defaultText
            Dim rows() As DataRow = dt.Select("TextID = '" & id & "'")
            ' No row, a null cell or an empty string all give the default; with duplicate TextIDs
            ' only the first row is used.
            If rows.Length = 0 OrElse IsDBNull(rows(0)(columnName)) OrElse rows(0)(columnName) = "" Then Return defaultText
            Return rows(0)(columnName)
        End Function
    End Module
End Namespace
