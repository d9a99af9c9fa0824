<%@ Page Language="C#" AutoEventWireup="false" Inherits="BarcodeNETHtmlExampleCS.MultipleBarcodeClient" %>
<%@ Register TagPrefix="cc1" Namespace="ValviNex" Assembly="BarcodenetHTML" %>
<html>
<head><title>MultipleBarcodeClient</title></head>
<body>
<form id="Form1" method="post" runat="server">
<cc1:BarcodeNETHtml id="BarcodeNETHtml1" runat="server" BarcodeType="CODE128" BarcodeText="Order 01" BarcodeColor="Black" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml2" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-02" BarcodeColor="Black" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml3" runat="server" BarcodeType="EAN13" BarcodeText="400638133303" BarcodeColor="Black" SupplementalText="54321" SupplementalTextStyle="BELOW_CENTER" CustomText="No. 3" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml4" runat="server" BarcodeType="UPCA" BarcodeText="03600029104" BarcodeColor="Black" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml5" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 05" BarcodeColor="Blue" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml6" runat="server" BarcodeType="CODE128" BarcodeText="Order 06" BarcodeColor="Blue" CustomText="No. 6" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml7" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-07" BarcodeColor="Blue" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml8" runat="server" BarcodeType="EAN13" BarcodeText="400638133308" BarcodeColor="Blue" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml9" runat="server" BarcodeType="UPCA" BarcodeText="03600029109" BarcodeColor="Red" SupplementalText="12" SupplementalTextStyle="BELOW_CENTER" CustomText="No. 9" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml10" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 10" BarcodeColor="Red" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml11" runat="server" BarcodeType="CODE128" BarcodeText="Order 11" BarcodeColor="Red" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml12" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-12" BarcodeColor="Red" CustomText="No. 12" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml13" runat="server" BarcodeType="EAN13" BarcodeText="400638133313" BarcodeColor="Green" SupplementalText="12" SupplementalTextStyle="BELOW_CENTER" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml14" runat="server" BarcodeType="UPCA" BarcodeText="03600029114" BarcodeColor="Green" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml15" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 15" BarcodeColor="Green" CustomText="No. 15" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml16" runat="server" BarcodeType="CODE128" BarcodeText="Order 16" BarcodeColor="Green" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml17" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-17" BarcodeColor="Purple" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml18" runat="server" BarcodeType="EAN13" BarcodeText="400638133318" BarcodeColor="Purple" CustomText="No. 18" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml19" runat="server" BarcodeType="UPCA" BarcodeText="03600029119" BarcodeColor="Purple" SupplementalText="54321" SupplementalTextStyle="BELOW_CENTER" />
<cc1:BarcodeNETHtml id="BarcodeNETHtml20" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 20" BarcodeColor="Purple" />
</form>
</body>
</html>
