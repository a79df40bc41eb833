<%@ Page Language="VB" EnableEventValidation="true" AutoEventWireup="false" CodeBehind="OPTokenCalls.aspx.vb" Inherits="TV_OPTokenCalls" %>

<!DOCTYPE html>

<html>
<head runat="server">
    <meta http-equiv="Content-Type" content="text/html; charset=utf-8" />
    <title id="titName"  runat="server"> QMS : OP Token Display System </title>

    <link href="../CSS/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/EMRStyle.css" rel="stylesheet" type="text/css" />
     <link href="../CSS/NSStyle.css" rel="stylesheet" type="text/css" />   
    <link rel="stylesheet" href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css">
    <link href="css/style.css" rel="stylesheet" type="text/css" />
    
</head>
<body style="background-color:white">
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptMgr1" runat="server">
        </asp:ScriptManager>
         <div class="content_box ">
            <h2></h2>
            <input type="hidden" id="hdnTokengenType" runat="server" />
             <asp:UpdatePanel ID="UpdPnl1" runat="server">
                <ContentTemplate>

                     <div id="TokenSelect" runat="server"  class="divStyle"  style="text-align:center; 
                                                    width:100%; 
                                                    box-sizing:border-box;">
                    
                     </div>
                </ContentTemplate>
                 
              </asp:UpdatePanel>

         </div>

    </form>
</body>
</html>
