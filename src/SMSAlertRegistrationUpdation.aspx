<%@ Page Title="Untitled Page" Language="VB" MasterPageFile="~/HelpDesk.master" AutoEventWireup="false"
    CodeBehind="SMSAlertRegistrationUpdation.aspx.vb" Inherits="SMSAlertRegistrationUpdation"
    Theme="bank_theme1" %>

<asp:Content ID="Content1" ContentPlaceHolderID="CPH_HelpDesk" runat="server">

    <script type="text/javascript">
        function RadioCheck(rb) {
            var gv = document.getElementById("<%=uxAccountdetailsGrid.ClientID%>");
            var rbs = gv.getElementsByTagName("input");

            var row = rb.parentNode.parentNode;
            for (var i = 0; i < rbs.length; i++) {
                if (rbs[i].type == "radio") {
                    if (rbs[i].checked && rbs[i] != rb) {
                        rbs[i].checked = false;
                        break;
                    }
                }
            }
        }
    </script>

    <div>
        <table width="99.9%" class="table_general" cellspacing="0" cellpadding="0">
            <tr class="tr_style2">
                <td align="left" colspan="6" height="25px" valign="middle">
                    <strong>SMS Alert Registration</strong>
                </td>
            </tr>
            <tr>
                <td align="center" colspan="6" class="td_style">
                    <asp:GridView ID="uxAccountdetailsGrid" runat="server" AutoGenerateColumns="False"
                        PageSize="5" Width="100%" CellPadding="0" AllowPaging="True">
                        <Columns>
                            <asp:TemplateField HeaderStyle-ForeColor="#275094" HeaderStyle-BackColor="#C9E6FA"
                                HeaderStyle-HorizontalAlign="Center" HeaderStyle-Width="50px" HeaderStyle-BorderColor="#99BFE7"
                                HeaderStyle-BorderStyle="Solid" HeaderStyle-BorderWidth="1px" HeaderStyle-Height="23px">
                                <ItemTemplate>
                                                        <asp:RadioButton ID="uxCrselectrdo" runat="server" AutoPostBack="True" onclick="RadioCheck(this);" />
                                                        <asp:HiddenField ID="hidgridaccountId" runat="server" Value='<%#Convert.ToString(Eval("AccountId"), System.Globalization.CultureInfo.CurrentCulture)%>' />
                                                    </ItemTemplate>
                            </asp:TemplateField>
                            <asp:BoundField HeaderText="Account Number" DataField="FullAccountNumber" HeaderStyle-ForeColor="#275094"
                                HeaderStyle-BackColor="#C9E6FA" HeaderStyle-BorderColor="#99BFE7" HeaderStyle-BorderStyle="Solid"
                                HeaderStyle-BorderWidth="1px" HeaderStyle-HorizontalAlign="Center" HeaderStyle-Width="130px"
                                ItemStyle-HorizontalAlign="Center" />
                            <asp:BoundField HeaderText="Account Type" DataField="AccountType" HeaderStyle-ForeColor="#275094"
                                HeaderStyle-BackColor="#C9E6FA" HeaderStyle-BorderColor="#99BFE7" HeaderStyle-BorderStyle="Solid"
                                HeaderStyle-BorderWidth="1px" HeaderStyle-HorizontalAlign="Center" HeaderStyle-Width="200px" />
                            <asp:BoundField HeaderText="Branch Name" DataField="BranchName" HeaderStyle-ForeColor="#275094"
                                HeaderStyle-BackColor="#C9E6FA" HeaderStyle-BorderColor="#99BFE7" HeaderStyle-BorderStyle="Solid"
                                HeaderStyle-BorderWidth="1px" HeaderStyle-HorizontalAlign="Center" HeaderStyle-Width="200px" />
                            <asp:BoundField HeaderText="Balance" DataField="Balance" HeaderStyle-ForeColor="#275094"
                                HeaderStyle-BackColor="#C9E6FA" HeaderStyle-BorderColor="#99BFE7" HeaderStyle-BorderStyle="Solid"
                                HeaderStyle-BorderWidth="1px" HeaderStyle-HorizontalAlign="Center" HeaderStyle-Width="120px"
                                ItemStyle-HorizontalAlign="Right" DataFormatString="{0:#0.00}" />
                        </Columns>
                    </asp:GridView>
                </td>
            </tr>
            <tr>
                <td align="left" colspan="6" class="td_style">
                    <table style="width: 100%" class="table_general" cellspacing="0" cellpadding="0">
                        <tr class="tr_style2">
                            <td align="left" colspan="4" height="25px">
                                <strong>Observing account is : </strong>  <asp:Label ID="uxlblAccountNumber" runat="server" Font-Bold="False"></asp:Label>
                                                                <asp:HiddenField runat="server" ID="uxHidAccoutID"/>
                            </td>
                        </tr>
                        <tr>
                            <td align="left" colspan="4" class="td_style">
                                <strong>SMS Alert Type</strong>
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 37%">
                                <strong>WHEN A CHEQUE IS REQUESTED FOR THE ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                                <asp:DropDownList ID="uxddlrequestforcheque" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                                &nbsp;
                            </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN A DEBIT CARD TRANSACTION FOR ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               <asp:DropDownList ID="uxddldebitcardpurches" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                                
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN CHEQUE BOOK IS ISSUED FOR THE ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               
                                <asp:DropDownList ID="uxddlchequebookissuealert" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 10%">
                                
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN A CHEQUE IS DISHONOURED FOR THE ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               <asp:DropDownList ID="uxddlchequedishonoredalert" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                 </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN A HOLD IS PLACED ON THE ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               <asp:DropDownList ID="uxddlholdonaccount" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN A HOLD IS REMOVE FROM THE ACCOUNT :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               <asp:DropDownList ID="uxddlremoveholdonaccount" runat="server" Width="50px">
                                        <asp:ListItem Value="1" Text="Yes" />
                                        <asp:ListItem Value="0" Text="No" />
                                 </asp:DropDownList>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                                
                            </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="left" colspan="4" class="td_style">
                                <strong>Set debit or credit limits</strong>
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN THIS ACCOUNT IS GETTING CREDIT OF AMOUNT EXCEEDING
                                    :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                               <asp:TextBox ID="uxAccountgottingcreditsetlimit" runat="server" onKeyPress="return MaskMoney(event);"></asp:TextBox>
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                                
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN THIS ACCOUNT IS GETTING DEBIT OF AMOUNT EXCEEDING
                                    :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                                <asp:TextBox ID="uxAccountgettingdebitsetlimit" runat="server" onKeyPress="return MaskMoney(event);"></asp:TextBox>
                                 
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="right" class="td_style" style="width: 34%">
                                <strong>WHEN AN ACCOUNT BALANCE FALLS BELOW SPECIFIED AMOUNT
                                    :</strong>
                            </td>
                            <td align="left" class="td_style" style="width: 23%">
                                 <asp:TextBox ID="uxAccountbalancefailssetlimit" runat="server" onKeyPress="return MaskMoney(event);"></asp:TextBox>
                                 
                            </td>
                            <td align="center" class="td_style" style="width: 12%">
                             </td>
                            <td align="left" class="td_style" style="width: 27%">
                                &nbsp;
                            </td>
                        </tr>
                        <tr>
                            <td align="center" colspan="4" class="td_style">
                                <asp:Button ID="uxUpdate" runat="server" Text="Update" CssClass="submit" />
                                                                <asp:Button ID="uxBack" runat="server" Text="Cancel" CssClass="submit"
                                    CausesValidation="false" />
                            </td>
                        </tr>
                    </table>
                </td>
            </tr>
        </table>
    </div>
</asp:Content>
