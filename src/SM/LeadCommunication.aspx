<%@ Page Language="VB" AutoEventWireup="false"
    EnableEventValidation="true" CodeFile="LeadCommunication.aspx.vb" Inherits="LeadCommunication" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <meta http-equiv="Content-Type" content="text/html; charset=utf-8" />
    <meta name="viewport" content="width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0" />

    <title>Ellíder EMR :: Settings >> Easy to Use Web EMR for your clinical requirements.
    </title>

    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link rel="stylesheet" href="../css/EMRStyle.css" type="text/css" />
    <link rel="stylesheet" href="../CSS/EMRPatientRecord.css" type="text/css" />
    <link rel="stylesheet" href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" />
     <link rel="stylesheet" href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" type="text/css" />
    <script type="text/javascript" src="../node_modules/jquery/jquery.min.js"></script>
    <script type="text/javascript" src="../Scripts/LeadCommunication.js"></script>
 <script type="text/javascript">
        $(function () {
            var today = new Date('<%=DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt")%>');
            //var serverdate = '<%=DateTime.Now.ToString("dd/MM/yyyy")%>';
           


        });
        
    </script>
</head>
<body>
    

   

    <div id="divMessage" class="divNormalMessage" style="display: none">
    </div>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server"/>
       <asp:UpdateProgress ID="divLoadMessage" runat="server">
            <ProgressTemplate>
            <div class="divLoadStatus">
                Processing.. Please Wait...</div>
        </ProgressTemplate>
        </asp:UpdateProgress>
    <asp:UpdatePanel ID="UpdatePanel2" runat="server">
        <ContentTemplate> 
          

             <div style="overflow: unset; margin-left: 10px; margin-top: 0px;">
               
                                <div style="width: 503px; height: 130px; margin-top:15px" >
                                    <table>                                       
                                        <tr>
                                              
                                            <td>LeadNo
                                               <input id="txtLeadno" type="text" runat="server" placeholder ="LeadNo" maxlength="6" disabled="disabled" class="AppSearchText" style="width: 60%;" />  </td> <td style ="width:10%;">&nbsp;
                                        <input id="hfmhcode" type="hidden" runat="server" />
                                        <input id="hfuserCode" type="hidden" runat="server" />
                                         <input id="hfPatientID" type="hidden" runat="server" />
                                            <input id="hidPrevSlno" type="hidden" runat="server"  />
                                         <input id="hidldcSlno" type="hidden" runat="server"  />
                                </td>    
                                  <td style="white-space: nowrap; width: 10%">Communication Count
                                <input id="txtfcnt" type="text" runat="server" placeholder ="Communication No" maxlength="10" disabled="disabled" class="AppSearchText" style="width: 60%; text-align:right;" />

                                </td>
                                
                                            <td>  <label runat="server" id="lblRegDate">
                                        Date</label>
                                    <input id="txtRegDate" type="text" runat="server" readonly="readonly" placeholder="DD/MM/YYYY" maxlength="10" class="AppSearchText" style="width: 40%;" />
                                    <input id="hdnRenRegdate" type="hidden" runat="server" />
                                                 </td>

                                                 <td><asp:DropDownList ID="cmbLeadStatus"  AutoPostBack="True" name="cmbLeadStatus" 
                                                        size="1" CssClass="NewText Mandatoryinpage "  runat="server" Width="50%" style="margin-right:2%;padding:2.4px; "></asp:DropDownList></td>
                            </tr>
                            <tr>
                                <td>Purpose</td>
                                <td><asp:DropDownList ID="cmbPurpose" CssClass="NewText Mandatoryinpage" name="cmbPurpose" AutoPostBack="True" size="1"  runat="server" Width="50%" style="margin-right:2%;padding:2.4px; "></asp:DropDownList></td>
                            </tr>
                            <tr>
                                <td>Result</td>
                               <td><asp:DropDownList ID ="cmbleadRslt" CssClass="NewText Mandatoryinpage"  name="cmbleadRslt" size="1" AutoPostBack="True" runat="server" Width="50%" style="margin-right:2%;padding:2.4px; " ></asp:DropDownList></td>
                            </tr>
                            <tr>
                                <td>Communication Mode</td>
                                <td><asp:DropDownList ID ="cmbPrefCom" CssClass="NewText Mandatoryinpage" name ="cmbPrefCom" size="1" runat ="server" AutoPostBack="True" Width="50%" style="margin-right:2%;padding:2.4px; "></asp:DropDownList></td>
                            </tr>
                            <tr>
                                <td>Remarks</td>      
                                <td>                          
                               <textarea id="txtdescription" runat="server" name="txtdescription" class="NewText Mandatoryinpage" maxlength="500"  style="width: 49%; height:100px;" placeholder="Description"  ></textarea>
                                </td>
                            </tr>  
                             <tr>
                                <td>Follow Up Communication</td>
                                <td><input id="txtFollowupDate" runat="server" type="text" name="txtFollowupDate" style="width: 10%;float:left" autocomplete="off" placeholder="DD/MM/YYYY" maxlength="10" class="NewText Mandatoryinpage " onfocus="javascript:NewCal('txtFollowupDate','ddmmyyyy')"  />
                                       
                                        </td>

                                        </tr>

                             
                                        <tr>
                                            <td colspan="2" style="text-align:center;">
                <input type="submit" value="Save [Alt+S]" id="btSave" runat="server" class="NewButton nd" accesskey="S" style="height: 30px; min-width:100px; " />
                <input type="submit"  id="btnRegClose"  runat="server" class="NewButton nd" value="Close [Alt+O]" accesskey="O" style="height: 30px; min-width:100px;" />
                  <input type="button" value="button" id="btSex"  style="display: none;" runat="server" />
                  <input type="button" value="button" id="btPatientSearch"  style="display: none;" runat="server" />
                                      
            </div>
            
                    <div id="SearchListDiv" runat="server" style="margin-top: 3px; height: calc(40vh); overflow: auto; box-sizing: border-box; width: 100%; padding: 0px;" class="LGBorder">
                        <asp:GridView ID="grdPatients"  runat="server" AutoGenerateColumns="False" Width="100%"
                            CssClass="CommonTable dataTable grdPatient" style ="margin-top: 0px;"
                            AllowPaging="True" BorderStyle="None" CellSpacing="0" CellPadding="0"  
                            PageSize="10"
                            GridLines="None" ShowHeaderWhenEmpty="True">
                            <RowStyle Height="22px" />
                            <AlternatingRowStyle Height="22px" />
                            <PagerSettings Mode="NumericFirstLast" FirstPageText="First" NextPageText="Next"
                                PreviousPageText="Prev." LastPageText="Last" />
                            <PagerStyle CssClass="pgr" />
                            <Columns>
                                <asp:TemplateField HeaderText="Sl#" HeaderStyle-HorizontalAlign="Left">
                                    <ItemTemplate>
                                        <%#Container.DataItemIndex + 1%>
                                    </ItemTemplate>
                                </asp:TemplateField>
                                 <asp:BoundField DataField="LED_DATE" HeaderText="Date" HeaderStyle-HorizontalAlign="Left"  ItemStyle-HorizontalAlign="Left"/>
                                <asp:BoundField DataField="lcc_no" HeaderText="Communication Count" HeaderStyle-HorizontalAlign="Left"  ItemStyle-HorizontalAlign="Left"/>
                                
                                        <asp:TemplateField HeaderText="Purpose" HeaderStyle-HorizontalAlign ="Left" ItemStyle-HorizontalAlign="Left">
                                    <ItemTemplate >
                                        
                                        <input id="hdnldcslno" type="hidden" value='<%#Eval("LDC_SLNO")%>' runat="Server" data-ldcslno='<%#Container.DataItem("LDC_SLNO")%>' />
                                       <input id="LCC_SLNO" type="hidden" data-lccslno='<%#Eval("LCC_SLNO")%>' class="noclass" />
                                        <asp:Label ID="CPC_DESC" runat="server" Text='<%#Eval("CPC_DESC")%>' class="spnPatientName"></asp:Label>
                                    </ItemTemplate>
                                
                                </asp:TemplateField>
                                <asp:BoundField DataField="LSC_DESC" HeaderText="Status" HeaderStyle-HorizontalAlign="Left"  ItemStyle-HorizontalAlign="Left" ItemStyle-CssClass="Title" HeaderStyle-CssClass="Title" />
                                <asp:BoundField DataField="CRC_DESC" HeaderText="Result" HeaderStyle-HorizontalAlign="Left"  ItemStyle-HorizontalAlign="Left" ItemStyle-CssClass="Title" HeaderStyle-CssClass="Title"/>
                                <asp:BoundField DataField="CTC_DESC" HeaderText="Communication Mode" HeaderStyle-HorizontalAlign="Left"  ItemStyle-HorizontalAlign="Left" ItemStyle-CssClass="Title" HeaderStyle-CssClass="Title"/>                              
                                <asp:BoundField DataField="USERNAME" HeaderText="User" HeaderStyle-HorizontalAlign="Left" ItemStyle-CssClass="UserName" HeaderStyle-CssClass="UserName"  ItemStyle-HorizontalAlign="Left"/>
                                
                            </Columns>    
                        </asp:GridView>
                        </div> 
             </div>               
            </ContentTemplate>
    </asp:UpdatePanel> 
    </form>
</body>
</html>
