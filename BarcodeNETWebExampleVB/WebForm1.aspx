<%@ Page Language="C#" AutoEventWireup="false" Inherits="BarcodeNETWebExampleVB.WebForm1" %>
<%@ Register TagPrefix="cc1" Namespace="ValviNex" Assembly="BarcodenetImage" %>
<html>
<head><title>WebForm1</title></head>
<body>
<form id="Form1" method="post" runat="server">
<cc1:BarcodeNETImage id="BarcodeNETImage1" runat="server" ImageServerURL="http://localhost:8080/BarcodeNETWebExampleVB/ImageServer.aspx" />
<table>
<tr><td>Barcode Type</td><td><asp:DropDownList id="BarcodeType" runat="server" AutoPostBack="True" /></td></tr>
<tr><td>Barcode</td><td><asp:TextBox id="BarcodeText" runat="server" /></td></tr>
<tr><td>Custom Text</td><td><asp:TextBox id="CustomText" runat="server" /></td></tr>
<tr><td>Height</td><td><asp:TextBox id="BarHieght" runat="server" Text="60" /></td></tr>
<tr><td>Bar Width</td><td><asp:TextBox id="BarWidth" runat="server" Text="1" /></td></tr>
<tr><td>Barcode Color</td><td><asp:DropDownList id="BarcodeColor" runat="server"><asp:ListItem>Black</asp:ListItem><asp:ListItem>Blue</asp:ListItem><asp:ListItem>Red</asp:ListItem><asp:ListItem>Green</asp:ListItem><asp:ListItem>Purple</asp:ListItem></asp:DropDownList></td></tr>
<tr><td>Text Color</td><td><asp:DropDownList id="TextColor" runat="server"><asp:ListItem>Black</asp:ListItem><asp:ListItem>Blue</asp:ListItem><asp:ListItem>Red</asp:ListItem><asp:ListItem>Green</asp:ListItem><asp:ListItem>Purple</asp:ListItem></asp:DropDownList></td></tr>
<tr><td>Text Font</td><td><asp:DropDownList id="TextFontName" runat="server"><asp:ListItem>Arial</asp:ListItem><asp:ListItem>Courier New</asp:ListItem><asp:ListItem>Times New Roman</asp:ListItem></asp:DropDownList> <asp:DropDownList id="TextFontSize" runat="server"><asp:ListItem>8</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>12</asp:ListItem></asp:DropDownList></td></tr>
<tr><td>Exception Type</td><td><asp:DropDownList id="ExceptionType" runat="server" /></td></tr>
<tr><td>File Format</td><td><asp:DropDownList id="FileFormat" runat="server" /></td></tr>
<tr><td>Rotate</td><td><asp:DropDownList id="RotateAngle" runat="server" /></td></tr>
<tr><td>Supplemental Text</td><td><asp:TextBox id="SupplementalText" runat="server" /></td></tr>
<tr><td>Supplemental Style</td><td><asp:DropDownList id="SupplementalTextStyle" runat="server" /></td></tr>
<tr><td></td><td><asp:CheckBox id="ShowBarcodeText" runat="server" Text="Show Text" Checked="True" /> <asp:CheckBox id="IncludeCheckSumDigit" runat="server" Text="CheckSumDigit" Checked="True" /> <asp:CheckBox id="ShowBorder" runat="server" Text="Show Border" /> <asp:CheckBox id="SilentMode" runat="server" Text="Silent Mode" /></td></tr>
<tr><td></td><td><asp:Button id="Button1" runat="server" Text="Show" /> <asp:Button id="Button2" runat="server" Text="Save" /> <asp:Label id="Label1" runat="server" /></td></tr>
</table>
</form>
</body>
</html>
