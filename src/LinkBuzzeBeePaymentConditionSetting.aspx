<%@ Page AutoEventWireup="false" Inherits="LinkBuzzeBeePaymentConditionSetting" %>
<!DOCTYPE html>
<html>
<head><title>BuzzeBees Payment Condition Setting</title></head>
<body>
<form id="form1" runat="server">
    <asp:GridView ID="grdPayType" runat="server">
        <Columns>
            <asp:HyperLinkField DataNavigateUrlFields="PayTypeID" DataNavigateUrlFormatString="LinkOtherSystem_LinkBlt.aspx?PayTypeID={0}" Text="Edit" />
        </Columns>
    </asp:GridView>
</form>
</body>
</html>
