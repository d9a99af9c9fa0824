Imports System.Reflection
Imports BarcodeNETWindowExampleVB

''' <summary>
''' Drives the window Example1 as a user would: picks from the combos, types into the boxes,
''' clicks the buttons and closes the message box or dialog that opens.
''' </summary>
Public Class Example1Tests

    ''' <summary>
    ''' Show raises the form's Load and creates its controls, and DoEvents then works through the
    ''' pending layout and paint messages, so the combos and boxes hold their startup values before
    ''' any test reads them.
    ''' </summary>
    Private Shared Function Open() As Example1
        Dim form As New Example1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Searching all children finds controls nested in panels or group boxes. An unknown name
    ''' throws IndexOutOfRangeException, and a control of another type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Setting Text only raises TextChanged. The protected OnKeyUp, called through reflection with
    ''' Enter, also runs any KeyUp handlers on the box, as if the user pressed Enter after typing.
    ''' </summary>
    Private Shared Sub Type(box As TextBox, text As String)
        box.Text = text
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>What the Windows control shows on screen.</summary>
    Private Shared Function Painted(form As Form) As Bitmap
        ' Refresh repaints at once and DrawToBitmap copies the control at its current size. The
        ' tests compare these sizes, so they depend on the control resizing to fit its drawing.
        Dim control = Find(Of BarcodeNETWindows)(form, "BarcodeNETWindows1")
        control.Refresh()
        Application.DoEvents()
        Dim bitmap As New Bitmap(control.Width, control.Height)
        control.DrawToBitmap(bitmap, New Rectangle(0, 0, control.Width, control.Height))
        Return bitmap
    End Function

    ''' <summary>
    ''' Bitmap has no value equality, so the PNG bytes are turned into a Base64 string that
    ''' Assert.NotEqual can compare.
    ''' </summary>
    Private Shared Function Png(bitmap As Bitmap) As String
        Using stream As New MemoryStream()
            bitmap.Save(stream, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(stream.ToArray())
        End Using
    End Function

    ''' <summary>Runs the click and presses OK (or closes) the window that it opens.</summary>
    Private Shared Function ClickAndClose(click As Action) As Boolean
        ' A Windows Forms Timer ticks on the UI thread. When click opens a modal window, that
        ' window's message loop keeps the tick running while click is blocked, and closing the
        ' window lets click return. If no window opens, click returns before any tick and the
        ' result is False.
        Dim closed = False
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       ' Skipping Example1 leaves the message box or dialog as the
                                       ' only form the tick closes.
                                       If TypeOf f Is Example1 Then Continue For
                                       Dim ok = f.Controls.Cast(Of Control)().OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")
                                       If ok IsNot Nothing Then ok.PerformClick() Else f.Close()
                                       closed = True
                                       timer.Stop()
                                       Exit For
                                   Next
                               End Sub
        timer.Start()
        click()
        timer.Dispose()
        Return closed
    End Function

    <Fact>
    Public Sub ChoosingATypeFillsItsDefaultsAndRedraws()
        Using form = Open()
            Assert.Equal("BarcodeNET", Read.Text(Painted(form)))
            ' Setting SelectedItem raises SelectedIndexChanged before this line returns, so the
            ' defaults checked below are already filled in.
            Find(Of ComboBox)(form, "comboBox4").SelectedItem = "UPCA"
            Assert.Equal("12345678901", Find(Of TextBox)(form, "textBox1").Text)
            Assert.Equal("12345", Find(Of TextBox)(form, "SupplementalText").Text)
            Assert.Equal("UPCA", Find(Of Label)(form, "label1").Text)
            Dim result = Read.Barcode(Painted(form))
            ' The box holds 11 digits and the reader also returns the check digit. Odd places
            ' 1+3+5+7+9+1=26, times 3 is 78. Even places 2+4+6+8+0=20. The total is 98, so the
            ' check digit is 2.
            Assert.Equal("123456789012", result.Text)
            Assert.Equal("12345", result.ResultMetadata(ZXing.ResultMetadataType.UPC_EAN_EXTENSION))
        End Using
    End Sub

    <Fact>
    Public Sub EveryOptionChangesTheDrawing()
        Using form = Open()
            Dim control = Find(Of BarcodeNETWindows)(form, "BarcodeNETWindows1")
            Dim before = Painted(form).Size
            Find(Of ComboBox)(form, "comboBox3").SelectedItem = "ROTATE_90_DEG"
            ' A quarter turn swaps width and height.
            Assert.Equal(New Size(before.Height, before.Width), Painted(form).Size)
            Find(Of ComboBox)(form, "comboBox3").SelectedItem = "NoRotation"

            Type(Find(Of TextBox)(form, "BarHieght"), "120")
            Assert.Equal(before.Height + 60, Painted(form).Height)
            Type(Find(Of TextBox)(form, "BarHieght"), "tall")
            ' Text that is not a number leaves the drawing at its starting size.
            Assert.Equal(before, Painted(form).Size)
            Type(Find(Of TextBox)(form, "BarWidth"), "2")
            ' Integer division gives 1.5 times the old width. The test does not expect double,
            ' because only the bars widen.
            Assert.True(Painted(form).Width > before.Width * 3 \ 2)
            Type(Find(Of TextBox)(form, "BarWidth"), "1")

            Type(Find(Of TextBox)(form, "textBox2"), "Custom")
            Find(Of CheckBox)(form, "ShowText").Checked = False
            Assert.Equal(before.Height, Painted(form).Height)
            Find(Of CheckBox)(form, "ShowBorder").Checked = True
            Assert.Equal(Color.Black.ToArgb(), Painted(form).GetPixel(0, 0).ToArgb())

            Find(Of ComboBox)(form, "comboBox4").SelectedItem = "CODE39"
            Find(Of CheckBox)(form, "IncludeCheckSumDigit").Checked = False
            ' Switching the checksum off means the reader returns only the text, and Code 39
            ' returns it in capitals.
            Assert.Equal("BARCODENET", Read.Text(Painted(form)))

            Find(Of ComboBox)(form, "comboBox4").SelectedItem = "EAN13"
            Dim plain = Png(Painted(form))
            Find(Of ComboBox)(form, "SupplementalTextStyle").SelectedItem = "Shrink"
            Assert.NotEqual(plain, Png(Painted(form)))
            Type(Find(Of TextBox)(form, "SupplementalText"), "")
            ' Clearing the supplemental text removes the add-on, so the width drops back near the
            ' starting width.
            Assert.True(Painted(form).Width < before.Width + 20)

            Type(Find(Of TextBox)(form, "textBox1"), "NOT A NUMBER")
            Assert.Null(Read.Text(Painted(form)))
            Find(Of ComboBox)(form, "comboBox6").SelectedItem = "THROW_EXCEPTION"
            ' A lambda is needed because Assert.Throws calls the method itself and catches the
            ' exception.
            Assert.Throws(Of BarcodeNETException.SymbologyException)(Function() control.GetBarcodeBitmap())

            Find(Of CheckBox)(form, "SilentMode").Checked = True
            Dim silent = Painted(form)
            ' In silent mode the centre of the control shows only the form's back colour.
            Assert.Equal(form.BackColor.ToArgb(), silent.GetPixel(silent.Width \ 2, silent.Height \ 2).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ColourAndFontDialogsChangeTheDrawing()
        Using form = Open()
            Dim control = Find(Of BarcodeNETWindows)(form, "BarcodeNETWindows1")
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            ' The dialogs are not public, so reflection reads them. Their preset Color and Font
            ' come back when the dialog's OK is pressed.
            Dim colorDialog = DirectCast(GetType(Example1).GetProperty("colorDialog1", flags).GetValue(form), ColorDialog)
            Dim fontDialog = DirectCast(GetType(Example1).GetProperty("fontDialog1", flags).GetValue(form), FontDialog)
            Dim click = Sub(name As String) GetType(Control).GetMethod("OnClick", flags).Invoke(Find(Of ComboBox)(form, name), New Object() {EventArgs.Empty})
            colorDialog.Color = Color.Blue
            ' The order of the asserts shows which combo sets which property: comboBox1 sets the
            ' bar colour, comboBox2 the text colour and comboBox5 the font.
            Assert.True(ClickAndClose(Sub() click("comboBox1")))
            colorDialog.Color = Color.Red
            Assert.True(ClickAndClose(Sub() click("comboBox2")))
            fontDialog.Font = New Font("DejaVu Serif", 14)
            Assert.True(ClickAndClose(Sub() click("comboBox5")))
            Assert.Equal(Color.Blue.ToArgb(), control.BarcodeColor.ToArgb())
            Assert.Equal(Color.Red.ToArgb(), control.TextColor.ToArgb())
            Assert.Equal(14, CInt(control.TextFont.Size))
            Dim bitmap = Painted(form)
            Dim colours As New HashSet(Of Integer)
            For x = 0 To bitmap.Width - 1
                For y = 0 To bitmap.Height - 1
                    colours.Add(bitmap.GetPixel(x, y).ToArgb())
                Next
            Next
            Assert.Contains(Color.Blue.ToArgb(), colours)
            Assert.Contains(Color.Red.ToArgb(), colours)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheFourFilesAndSaysSo()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim current = Environment.CurrentDirectory
        ' Save writes plain file names, so they land in the current directory. Pointing it at a
        ' new empty folder means only this run's files are checked.
        Environment.CurrentDirectory = folder
        Using form = Open()
            Assert.True(ClickAndClose(AddressOf Find(Of Button)(form, "button2").PerformClick))
        End Using
        ' These are the file signatures: BMP starts with "B", JPEG with 0xFF and GIF with "G".
        Assert.Equal(AscW("B"c), File.ReadAllBytes("test.bmp")(0))
        Assert.Equal(&HFF, File.ReadAllBytes("test.jpg")(0))
        Assert.Equal("BarcodeNET", Read.Text(New Bitmap("test.png")))
        Assert.Equal(AscW("G"c), File.ReadAllBytes("test2.gif")(0))
        Environment.CurrentDirectory = current
    End Sub

    <Fact>
    Public Sub PrintPutsFourBarcodesOnAPdfPage()
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Counting the PDFs already there lets the loop below notice a new one.
        Dim before = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Length, 0)
        Using form = Open()
            Find(Of Button)(form, "button1").PerformClick()
        End Using
        Dim pdf As String = Nothing
        ' This waits up to 60 × 500 ms = 30 s, then takes the newest file by write time.
        For i = 1 To 60
            If Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.pdf").Length > before Then
                pdf = Directory.GetFiles(folder, "*.pdf").OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
                Exit For
            End If
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        ' The pause gives the writer time to finish the file before it is converted.
        Threading.Thread.Sleep(1000)
        Dim png = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' -singlefile converts only the first page and adds no page number, so the output is png &
        ' ".png".
        Process.Start("pdftoppm", "-r 300 -png -singlefile """ & pdf & """ " & png).WaitForExit()
        ' At 300 dpi each copy is 600 px right of and 360 px below the one before it.
        Dim page = New Bitmap(png & ".png")
        For i = 0 To 3
            ' Each crop is 680 × 360. For i=3 it covers x 1800–2480 and y 1080–1440.
            Assert.Equal("BarcodeNET", Read.Text(page.Clone(New Rectangle(600 * i, 360 * i, 680, 360), page.PixelFormat)))
        Next
    End Sub
End Class
