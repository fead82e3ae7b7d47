' Backs an edit page for one pay type's code-check rules: a required start text, a valid length
' range, a numeric-only flag and a manual-payment flag. On the first load it reads the pay type id
' from the query string, loads its stored rules and fills the form. The id goes into a hidden
' field so that later postbacks can find it. Saving validates the two length boxes, writes all
' values back and returns to the settings list with the same query string, as Cancel also does. A
' single connection is opened in Page_Load, used by the save handler and closed in Page_Unload.
Imports POSMySQL.POSControl
Imports POSMySQL.POSControl.CDBUtil
Imports System.Web
Imports System.Web.Security
Imports POSMySQL.POSControl.Datamodule.POSDB
Imports POSMySQL.POSControl.POSLayer.POSServerImplement
Imports POSMySQL.POSControl.OtherSystemAdapter
Imports System.Security.Cryptography
Imports System.Configuration
Imports BackOfficeSettingSQL.BackOfficeSettingSQL
Imports POSBackOfficeReport.BackOfficeReport
Imports System.Web.SessionState

Partial Class LinkOtherSystem_LinkBlt
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Opened per request in Page_Load and shared with the save handler, so that handler only has a
    ''' working connection when Page_Load's guard let the connection be set up.
    ''' </summary>
    Private dbUtil As New CDBUtil
    Private objCnn As New MySql.Data.MySqlClient.MySqlConnection
    Dim staffID As Integer = 1
    ''' <summary>
    ''' A field like this is reset on every request, so postbacks read the id back from
    ''' payTypeIDValue instead of relying on this value.
    ''' </summary>
    Private editPayTypeID As Integer


    Private dtLangData As DataTable
    ''' <summary>
    ''' Only a default, because SetLanguageDataTable replaces it on every guarded load, for example
    ''' with "lang1" when the session has no LangID.
    ''' </summary>
    Private strLangColumnName As String = "Lang2"
    Private FormatObject As New FormatClass
  
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Nothing is loaded unless this combined session and authentication expression is true or
        ' the ForTestData app setting is exactly "1". When it is false, the connection and
        ' language table stay unset for the rest of the request.
        If (User.Identity.IsAuthenticated <= False And Session("LinkToBuzzeBeeSetting")) Or ConfigurationManager.AppSettings("ForTestData") = "1" Then
            Try
                objCnn = dbUtil.EstablishConnection()
                SetLanguageDataTable()
                If Not Page.IsPostBack Then
                    SetTextInLabel()
                    Dim dt As DataTable

                    Dim editPayTypeIDString As String
                    If Not IsDBNull(Request.QueryString("PayTypeID")) Then
                        editPayTypeIDString = Request.QueryString("PayTypeID")
                    Else
                        editPayTypeIDString = ""
                    End If

                    ' A missing or non-numeric PayTypeID, such as "abc", ends up as -1, because
                    ' IsNumeric returns False for both.
                    If (IsNumeric(editPayTypeIDString)) Then
                        editPayTypeID = CInt(editPayTypeIDString)
                    Else
                        editPayTypeID = -1
                    End If

                    payTypeIDValue.Value = editPayTypeID
                    ErrorMessage.InnerHtml = ""
                    dt = ListBuzzeBeePaymentCondition(dbUtil, objCnn, editPayTypeID)
                    ' When no stored row matches the id, the form is shown blank with Update
                    ' disabled, so a new row can never be saved from here.
                    If (dt.Rows.Count = 0) Then
                        txtPaymentName.Text = ""
                        txtStartCharacter.Text = ""
                        txtValidLength_Start.Text = ""
                        txtValidLength_End.Text = ""
                        cmdUpdate.Enabled = False

                        optIsNumeric.Checked = False
                        optNotIsNumeric.Checked = True

                        optIsManualPayment.Checked = False
                        optIsBuzzeBeePayment.Checked = True

                    Else

                        ' DBNull values are replaced in the row itself so that the text
                        ' assignments and the zero comparisons below do not throw.
                        If IsDBNull(dt.Rows(0).Item("StartCharacter")) Then
                            dt.Rows(0).Item("StartCharacter") = ""
                        End If

                        If IsDBNull(dt.Rows(0).Item("ValidLength_Start")) Then
                            dt.Rows(0).Item("ValidLength_Start") = 0
                        End If

                        If IsDBNull(dt.Rows(0).Item("ValidLength_End")) Then
                            dt.Rows(0).Item("ValidLength_End") = 0
                        End If

                        txtPaymentName.Text = dt.Rows(0).Item("DisplayName")
                        txtStartCharacter.Text = dt.Rows(0).Item("StartCharacter")

                        ' A stored length of 0 means no limit, so it is shown as an empty box;
                        ' saving an empty box writes 0 again, so the value survives the round
                        ' trip.
                        If dt.Rows(0).Item("ValidLength_Start") = 0 Then
                            txtValidLength_Start.Text = ""
                        Else
                            txtValidLength_Start.Text = dt.Rows(0).Item("ValidLength_Start")
                        End If

                        If dt.Rows(0).Item("ValidLength_End") = 0 Then
                            txtValidLength_End.Text = ""
                        Else
                            txtValidLength_End.Text = dt.Rows(0).Item("ValidLength_End")
                        End If


                        ' Any NumericOnly value other than 1 selects the not-numeric option, and
                        ' the same holds for IsManualPayment below. A DBNull in either column
                        ' throws and is caught below.
                        If dt.Rows(0).Item("NumericOnly") = 1 Then
                            optIsNumeric.Checked = True
                            optNotIsNumeric.Checked = False
                        Else
                            optIsNumeric.Checked = False
                            optNotIsNumeric.Checked = True
                        End If

                        If dt.Rows(0).Item("IsManualPayment") = 1 Then
                            optIsManualPayment.Checked = True
                            optIsBuzzeBeePayment.Checked = False
                        Else
                            optIsManualPayment.Checked = False
                            optIsBuzzeBeePayment.Checked = True
                        End If
                    End If
                End If

            Catch ex As Exception
                ' Any load failure, including a bad column value, shows the message and disables
                ' Update so that partial data cannot be saved.
                ErrorMessage.InnerHtml = ex.Message
                cmdUpdate.Enabled = False
            End Try
        End If
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Works even when Page_Load skipped EstablishConnection, because the field always holds a
        ' connection object.
        objCnn.Close()
    End Sub

    Private Sub SetLanguageDataTable()
        Dim strLangID As String
        Dim rootPath As String = Request.PhysicalApplicationPath
        Dim fileName As String = "Language09.xml"
        Dim ItemCode As Integer = 9011

        If (Session("LangID") Is Nothing) Then
            Session("LangID") = 1
        End If

        ' The session language number picks the text column, so LangID 2 reads column "lang2"; it
        ' defaults to 1 when unset.
        strLangID = "lang" + Session("LangID").ToString()
        strLangColumnName = strLangID

        dtLangData = GetLanguageDataTable(rootPath, fileName, ItemCode, 1)
    End Sub

    Private Sub SetTextInLabel()
        ' Each label takes its text from the numbered language entry and falls back to the given
        ' default text when no entry is found.
        lblHeader.Text = GetLanguageText(dtLangData, 9, strLangColumnName, "Edit Check Code Condition for BuzzeBees Payment")
        lblPaymentName.Text = GetLanguageText(dtLangData, 3, strLangColumnName, "Payment Name")
        lblStartCharacter.Text = GetLanguageText(dtLangData, 4, strLangColumnName, "Start With Text")
        lblValidLength_Start.Text = GetLanguageText(dtLangData, 5, strLangColumnName, "Valid Length Start")
        lblValidLength_End.Text = GetLanguageText(dtLangData, 6, strLangColumnName, "Valid Length End")
        lblIsManualPayment.Text = GetLanguageText(dtLangData, 13, strLangColumnName, "Is Manual Buzzebees Payment")
        lblNumericOnly.Text = GetLanguageText(dtLangData, 17, strLangColumnName, "Numeric Only")
        optIsManualPayment.Text = GetLanguageText(dtLangData, 14, strLangColumnName, "Yes")
        optIsBuzzeBeePayment.Text = GetLanguageText(dtLangData, 15, strLangColumnName, "No")
        cmdUpdate.Text = GetLanguageText(dtLangData, 10, strLangColumnName, "บันทึก")
        cmdCancel.Text = GetLanguageText(dtLangData, 11, strLangColumnName, "ยกเลิก")
    End Sub

    Protected Sub cmdUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Dim validLength_Start As Integer
        Dim validLength_End As Integer
        Dim isManualPayment As Integer
        Dim numericOnly As Integer
        Dim errMsg As String = ""


        ' A blank box is allowed and means 0, but any other non-numeric text stops the save before
        ' the database is touched.
        If (Trim(txtValidLength_Start.Text) <> "" AndAlso Not IsNumeric(txtValidLength_Start.Text)) Then
            errMsg = GetLanguageText(dtLangData, 12, strLangColumnName, "Valid length must be numeric or blank value only.")
            ErrorMessage.InnerHtml = errMsg
            txtValidLength_Start.Focus()
            Return
        End If

        If (Trim(txtValidLength_End.Text) <> "" AndAlso Not IsNumeric(txtValidLength_End.Text)) Then
            errMsg = GetLanguageText(dtLangData, 12, strLangColumnName, "Valid length must be numeric or blank value only.")
            ErrorMessage.InnerHtml = errMsg
            txtValidLength_End.Focus()
            Return
        End If

        Try
            ' The hidden field holds the id set on the first load; its string is converted to
            ' Integer implicitly.
            editPayTypeID = payTypeIDValue.Value
            If (Trim(txtValidLength_Start.Text) <> "") Then
                ' The implicit conversion rounds decimals, so "7.6" is stored as 8, and negative
                ' input such as "-3" is clamped to 0.
                validLength_Start = txtValidLength_Start.Text
                If validLength_Start < 0 Then validLength_Start = 0
            Else
                validLength_Start = 0
            End If

            If (Trim(txtValidLength_End.Text) <> "") Then
                validLength_End = txtValidLength_End.Text
                If validLength_End < 0 Then validLength_End = 0
            Else
                validLength_End = 0
            End If

            ' Manual payment is saved as 1 whenever the other option is not checked.
            If (optIsBuzzeBeePayment.Checked) Then
                isManualPayment = 0
            Else
                isManualPayment = 1
            End If

            If (optIsNumeric.Checked) Then
                numericOnly = 1
            Else
                numericOnly = 0
            End If

            UpdateBuzzeBeePaymentCondition(dbUtil, objCnn, editPayTypeID, Trim(txtStartCharacter.Text), validLength_Start, validLength_End, numericOnly, isManualPayment)
            errMsg = ""
        Catch ex As Exception
            ' The full exception text, not just its message, is shown, and the page stays open
            ' instead of redirecting.
            errMsg = ex.ToString
        End Try

        If errMsg = "" Then
            ErrorMessage.InnerHtml = ""
            ' The current query string is passed on so the list page gets the same parameters it
            ' had before.
            Response.Redirect("LinkBuzzeBeePaymentConditionSetting.aspx?" & (Request.QueryString.ToString))
        Else
            ErrorMessage.InnerHtml = errMsg
        End If
    End Sub

    Protected Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Response.Redirect("LinkBuzzeBeePaymentConditionSetting.aspx?" & (Request.QueryString.ToString))
    End Sub

End Class
