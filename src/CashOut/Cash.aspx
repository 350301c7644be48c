<%@ Page Language="vb" AutoEventWireup="false" Inherits="CashOut_Cash" %>
<%@ Register Assembly="App" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>Cash</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" EnablePartialRendering="false" />
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <h3><asp:Label ID="Label1" runat="server" Text="Department: " /><span id="ProductDeptName" runat="server"></span></h3>
                <p>Code <asp:TextBox ID="txtCode" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtCode" ErrorMessage="*" /></p>
                <p>Name <asp:TextBox ID="txtName" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtName" ErrorMessage="*" /></p>
                <p>Ordering <asp:TextBox ID="txtOrdering" runat="server" />
                    <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtOrdering" ErrorMessage="*" />
                    <ajaxToolkit:FilteredTextBoxExtender ID="FilteredTextBoxExtender2" runat="server" TargetControlID="txtOrdering" FilterType="Numbers" /></p>
                <p>Description <asp:TextBox ID="txtDescript" runat="server" /></p>
                <p><asp:Button ID="btnSave" runat="server" Text="Save" />
                    <asp:Button ID="btnUpdate" runat="server" Text="Update" Visible="false" />
                    <asp:Button ID="btnCancel" runat="server" Text="Cancel" Visible="false" CausesValidation="false" />
                    <input id="Hidden1" type="hidden" runat="server" /></p>
                <asp:GridView ID="gvResult" runat="server" AutoGenerateColumns="false" DataKeyNames="ProductID">
                    <Columns>
                        <asp:TemplateField>
                            <ItemTemplate>
                                <asp:LinkButton ID="lnkEdit" runat="server" CommandName="cmEdit" CausesValidation="false" Text="Edit" />
                                <asp:LinkButton ID="lnkDeleted" runat="server" CommandName="cmDeleted" CausesValidation="false" Text="Delete" />
                            </ItemTemplate>
                        </asp:TemplateField>
                        <asp:BoundField DataField="ProductCode" HeaderText="Code" />
                        <asp:BoundField DataField="ProductName" HeaderText="Name" />
                        <asp:BoundField DataField="ProductOrdering" HeaderText="Ordering" />
                        <asp:BoundField DataField="ProductDesp" HeaderText="Description" />
                    </Columns>
                </asp:GridView>
            </ContentTemplate>
        </asp:UpdatePanel>
    </form>
</body>
</html>
