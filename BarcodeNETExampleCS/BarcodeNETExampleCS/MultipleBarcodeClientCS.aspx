<%@ Page Language="C#" AutoEventWireup="false" Inherits="BarcodeNETExampleCS.MultipleBarcodeClientCS" %>
<%@ Register TagPrefix="cc1" Namespace="ValviNex" Assembly="BarcodenetImage" %>
<html>
<head><title>MultipleBarcodeClientCS</title></head>
<body>
<form id="Form1" method="post" runat="server">
<cc1:BarcodeNETImage id="BarcodeNETImage1" runat="server" BarcodeType="CODE128" BarcodeText="Order 01" BarcodeColor="Black" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage2" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-02" BarcodeColor="Black" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage3" runat="server" BarcodeType="EAN13" BarcodeText="400638133303" BarcodeColor="Black" SupplementalText="54321" SupplementalTextStyle="BELOW_CENTER" CustomText="No. 3" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage4" runat="server" BarcodeType="UPCA" BarcodeText="03600029104" BarcodeColor="Black" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage5" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 05" BarcodeColor="Blue" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage6" runat="server" BarcodeType="CODE128" BarcodeText="Order 06" BarcodeColor="Blue" CustomText="No. 6" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage7" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-07" BarcodeColor="Blue" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage8" runat="server" BarcodeType="EAN13" BarcodeText="400638133308" BarcodeColor="Blue" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage9" runat="server" BarcodeType="UPCA" BarcodeText="03600029109" BarcodeColor="Red" SupplementalText="12" SupplementalTextStyle="BELOW_CENTER" CustomText="No. 9" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage10" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 10" BarcodeColor="Red" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage11" runat="server" BarcodeType="CODE128" BarcodeText="Order 11" BarcodeColor="Red" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage12" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-12" BarcodeColor="Red" CustomText="No. 12" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage13" runat="server" BarcodeType="EAN13" BarcodeText="400638133313" BarcodeColor="Green" SupplementalText="12" SupplementalTextStyle="BELOW_CENTER" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage14" runat="server" BarcodeType="UPCA" BarcodeText="03600029114" BarcodeColor="Green" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage15" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 15" BarcodeColor="Green" CustomText="No. 15" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage16" runat="server" BarcodeType="CODE128" BarcodeText="Order 16" BarcodeColor="Green" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage17" runat="server" BarcodeType="CODE39" BarcodeText="ITEM-17" BarcodeColor="Purple" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage18" runat="server" BarcodeType="EAN13" BarcodeText="400638133318" BarcodeColor="Purple" CustomText="No. 18" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage19" runat="server" BarcodeType="UPCA" BarcodeText="03600029119" BarcodeColor="Purple" SupplementalText="54321" SupplementalTextStyle="BELOW_CENTER" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
<cc1:BarcodeNETImage id="BarcodeNETImage20" runat="server" BarcodeType="PDF_417" BarcodeText="Shipment 20" BarcodeColor="Purple" ImageServerURL="http://localhost:8080/BarcodeNETExampleCS/BarcodeNETExampleCS/ImageServer.aspx" />
</form>
</body>
</html>
