<%@ Page AutoEventWireup="false" Inherits="LinkOtherSystem_LinkBlt" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>BuzzeBees Payment</title></head>
<body>
<form id="form1" runat="server">
<div id="showPage" runat="server">
    <h3><asp:Label ID="lblHeader" runat="server" /></h3>
    <asp:HiddenField ID="payTypeIDValue" runat="server" />
    <div id="MessageText" runat="server"></div>
    <table>
        <tr><td><asp:Label ID="lblPaymentName" runat="server" /></td><td><asp:TextBox ID="txtPaymentName" runat="server" ReadOnly="true" /></td></tr>
        <tr><td><asp:Label ID="lblStartCharacter" runat="server" /></td><td><asp:TextBox ID="txtStartCharacter" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblValidLength_Start" runat="server" /></td><td><asp:TextBox ID="txtValidLength_Start" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblValidLength_End" runat="server" /></td><td><asp:TextBox ID="txtValidLength_End" runat="server" /></td></tr>
        <tr><td><asp:Label ID="lblNumericOnly" runat="server" /></td>
            <td><asp:RadioButton ID="optIsNumeric" runat="server" GroupName="NumericOnly" Text="Yes" />
                <asp:RadioButton ID="optNotIsNumeric" runat="server" GroupName="NumericOnly" Text="No" /></td></tr>
        <tr><td><asp:Label ID="lblIsManualPayment" runat="server" /></td>
            <td><asp:RadioButton ID="optIsManualPayment" runat="server" GroupName="IsManualPayment" />
                <asp:RadioButton ID="optIsBuzzeBeePayment" runat="server" GroupName="IsManualPayment" /></td></tr>
    </table>
    <asp:Button ID="cmdUpdate" runat="server" />
    <asp:Button ID="cmdCancel" runat="server" />
    <div id="ErrorMessage" runat="server"></div>
</div>
<div id="ShowAccessDenied" runat="server" visible="false">Access denied</div>
</form>
</body>
</html>
