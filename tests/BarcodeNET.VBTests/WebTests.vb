''' <summary>
''' The VB web apps, requested through the web host that test.sh starts.
''' </summary>
Public Class WebTests

    <Fact>
    Public Sub ImageServerAnswersTheQueryWithTheImage()
        Dim type As String = Nothing
        ' Site.Image returns the content type through type. The image is turned a quarter turn,
        ' and the test expects it to still decode.
        Dim result = Read.Barcode(Site.Image(Site.Root & "BarcodeNETWebExampleVB/ImageServer.aspx?BarcodeText=123456789012&BarcodeType=EAN13&SupplementalText=12345&FileFormat=PNG&RotateAngle=ROTATE_90_DEG", type))
        Assert.Equal("image/png", type)
        ' The EAN-13 check digit is added: 26 from the odd places plus 3×22 from the even places
        ' gives 92, so the check digit is 8.
        Assert.Equal("1234567890128", result.Text)
        Assert.Equal("12345", result.ResultMetadata(ZXing.ResultMetadataType.UPC_EAN_EXTENSION))
    End Sub

    <Fact>
    Public Sub ImageWebFormChangesOnPostBackAndSaves()
        Const page = "BarcodeNETWebExampleVB/WebForm1.aspx"
        Dim type As String = Nothing
        Dim html = Site.Get(page)
        Assert.Equal("BarcodeNET", Read.Text(Site.Image(Site.ImageUrl(html), type)))

        ' Arguments after html are name/value pairs. Setting __EVENTTARGET to BarcodeType posts
        ' back as if the dropdown had changed, so choosing EAN13 puts its default text in the box.
        html = Site.PostBack(page, html, "__EVENTTARGET", "BarcodeType", "BarcodeType", "EAN13", "FileFormat", "BMP", "RotateAngle", "ROTATE_270_DEG")
        Assert.Contains("value=""123456789012""", html)
        Assert.Equal("1234567890128", Read.Text(Site.Image(Site.ImageUrl(html), type)))
        Assert.Equal("image/bmp", type)

        ' An empty bar height is posted with Show, and the test expects the image to still decode.
        html = Site.PostBack(page, html, "BarHieght", "", "Button1", "Show")
        Assert.Equal("1234567890128", Read.Text(Site.Image(Site.ImageUrl(html), type)))

        Dim folder = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../BarcodeNETWebExampleVB"))
        ' Deleting earlier outputs first means the checks below cannot pass on files left by a
        ' previous run.
        For Each name In {"test.bmp", "test.jpg", "test.png", "test2.gif"}
            File.Delete(Path.Combine(folder, name))
        Next
        html = Site.PostBack(page, html, "BarHieght", "60", "FileFormat", "GIF", "Button2", "Save")
        Assert.Contains("Success save to current directory", html)
        Assert.Equal("1234567890128", Read.Text(New Bitmap(Path.Combine(folder, "test.png"))))
        Assert.Equal(AscW("B"c), File.ReadAllBytes(Path.Combine(folder, "test.bmp"))(0))
        Assert.Equal(&HFF, File.ReadAllBytes(Path.Combine(folder, "test.jpg"))(0))
        Assert.Equal(AscW("G"c), File.ReadAllBytes(Path.Combine(folder, "test2.gif"))(0))
    End Sub

    <Fact>
    Public Sub HtmlWebFormDrawsAndChangesOnPostBack()
        Const page = "BarcodeNETHtmlExampleVB/WebForm2.aspx"
        Dim html = Site.Get(page)
        Assert.Contains(">BarcodeNET<", html)
        ' __EVENTTARGET again marks the dropdown as the source of the postback. The page then
        ' shows the UPCA text, the 12345 supplement and red as #ff0000.
        html = Site.PostBack(page, html, "__EVENTTARGET", "BarcodeType", "BarcodeType", "UPCA", "TextColor", "Red", "SupplementalTextStyle", "BELOW_CENTER")
        Assert.Contains(">123456789012<", html)
        Assert.Contains(">12345<", html)
        Assert.Contains("color:#ff0000", html)
        html = Site.PostBack(page, html, "BarHieght", "x", "Button1", "Show")
        Assert.Contains(">123456789012<", html)
        ' "x" is not a number. The .NET format error appears in a span, and the earlier drawing
        ' stays on the page.
        Assert.Contains(">Input string was not in a correct format.</span>", html)
    End Sub
End Class
