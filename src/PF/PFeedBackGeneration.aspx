<%@ Page Language="VB" AutoEventWireup="false" CodeFile="PFeedBackGeneration.aspx.vb" Inherits="PF_PFeedBackGeneration" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Patient feed Back Generation</title>
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <script src="../JS/PFeedbackGeneration.js" type="text/javascript"></script>
    <script type="text/javascript">
     
    </script>
    <style type="text/css">
        .DivButtons
        {
            width: 100%;
        }
        .check-list
        {
            clear: none;
            list-style: none;
            padding-left: 0;
            margin: 0 0 0 0;
        }
        .widget-body
        {
            margin-bottom: 0; 
            background-color: #f2dbdb;
        }
        
        option:hover
        {
            background-color: moccasin;
        }
    </style>
</head>
<body>
    <form id="form1" runat="server">
    <input type="hidden" runat="server" id="hdnType" />
    <input type="hidden" runat="server" id="hdnMode" />
    <asp:ScriptManager ID="ScriptManager1" runat="server" />
    <div id="SummaryDiv" style="min-height: 400px; border: none">
        <asp:UpdateProgress runat="server" ID="divLoadMessage">
            <ProgressTemplate>
                <div class="divLoadStatus">
                    Processing.. Please Wait...</div>
            </ProgressTemplate>
        </asp:UpdateProgress>
        <table cellpadding="3" cellspacing="3" style="width: 100%">
            <tr>
                <td>
                    <asp:UpdatePanel runat="server" ID="UpdatePanel1">
                        <ContentTemplate>
                        <table style="width: 100%;">
                            <tr>
                                <td style="width: 60%;">
                                    <span id="Span1" runat="server" class="UserName" style="margin-left: 10px; padding-right: 25px;
                                        cursor: default;">Feed Back Type</span>
                                </td>
                                <td style="width: 20%; text-align: right;">
                                    <span id="Span2" runat="server" class="UserName" style="cursor: default; margin-left: 10px;
                                        padding-right: 25px">Date</span>
                                </td>
                                
                                <td style="width: 10%; text-align: right" >
                                    <span id="Span3" runat="server" class="UserName" style="cursor: default; margin-left: 10px;
                                        padding-right: 25px;">Feed Back Form</span>
                                </td>
                                <td style="width: 20%; text-align: left;">
                                    <asp:DropDownList runat="server" ID="ddlforms" TabIndex="5" Style="width: 100%"  CssClass="Mandatory">
                                    </asp:DropDownList>
                                </td>
                                <td style="width: 20%; text-align: right;">
                                    <span id="Span4" runat="server" class="UserName" style="cursor: default; margin-left: 10px;
                                        padding-right: 25px">Assigned To</span>
                                </td>
                                <td style="width: 20%; text-align: left;">
                                    <asp:DropDownList runat="server" ID="ddlemployee" TabIndex="6" Style="width: 100%"  CssClass="Mandatory">
                                    </asp:DropDownList>
                                </td>
                                
                            </tr>
                            
                        </table>
                </td>
            </tr>
        </table>
                        </ContentTemplate>
                    </asp:UpdatePanel>
    </div>
    </form>
    <p>
        &nbsp;</p>
</body>
</html>
