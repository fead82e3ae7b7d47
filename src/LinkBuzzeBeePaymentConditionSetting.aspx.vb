' Fills the pay type grid on every load from a connection opened on load and closed on unload. It
' also sets the LinkToBuzzeBeeSetting session flag, which stays in the user's session for later
' requests.
Imports POSMySQL.POSControl
Imports POSMySQL.POSControl.OtherSystemAdapter

Partial Class LinkBuzzeBeePaymentConditionSetting
    Inherits System.Web.UI.Page

    Private dbUtil As New CDBUtil
    Private objCnn As New MySql.Data.MySqlClient.MySqlConnection

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Session("LinkToBuzzeBeeSetting") = True
        objCnn = dbUtil.EstablishConnection()
        grdPayType.DataSource = ListBuzzeBeePaymentType(dbUtil, objCnn)
        grdPayType.DataBind()
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Page_Load assigns the open connection, so the one closed here is that one.
        objCnn.Close()
    End Sub

End Class
