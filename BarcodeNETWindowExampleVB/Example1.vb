' Drives a barcode control on a Windows Forms window by passing the user's input to the control's
' properties. Load fills four combo boxes with enum member names. Their SelectedIndexChanged
' handlers turn the chosen name back into the enum value and assign it. Check boxes, text boxes
' and dialog-driven combo boxes set the colours, font, text, sizes and flags, and several of these
' handlers repaint the form afterwards. One button prints four copies of the barcode on a single
' page through a PrintDocument, and another writes the barcode to image files in the working
' directory.
Imports ValviNex
Imports System.ComponentModel

Public Class Example1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub comboBox1_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs)
        BarcodeNETWindows1.BarcodeColor = Color.FromName(DirectCast(sender, ComboBox).SelectedItem.ToString())
        Me.Refresh()
    End Sub
    Private Sub comboBox2_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs)
        BarcodeNETWindows1.TextColor = Color.FromName(DirectCast(sender, ComboBox).SelectedItem.ToString())

    End Sub
    Private Sub textBox1_KeyUp1(ByVal sender As Object, ByVal e As KeyEventArgs)
        BarcodeNETWindows1.BarcodeText = textBox1.Text
    End Sub


    Private Sub button1_Click_1(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' PrintPage runs once per page. HasMorePages is never set here, so it stays false and the job
    ''' ends after this one page.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)


        Dim i As Integer = 0
        Do
            ' Four copies go onto a single page, with i taking the values 0, 2, 4 and 6. Each copy
            ' moves 200 px right and twice the bar height down. With a height of 60 they land at
            ' (0,0), (200,120), (400,240) and (600,360). A fresh bitmap is requested on every
            ' pass and disposed once drawn.
            Using bitmap As Bitmap = BarcodeNETWindows1.GetBarcodeBitmap()
                ev.Graphics.DrawImage(bitmap, 100 * i, (i * (BarcodeNETWindows1.BarHeight)))
            End Using
            i += 2
        Loop Until i > 7

    End Sub

    Private Sub button2_Click_1(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub Example1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The combo boxes hold plain enum names as strings. This is what lets each selection
        ' handler rebuild the enum value from SelectedItem.ToString() through the type's
        ' converter.
        Dim supplementalTextStyles As String() = [Enum].GetNames(GetType(SUPPLEMENTAL_TEXT_STYLE))
        SupplementalTextStyle.DataSource = supplementalTextStyles
        Dim Angles As String() = [Enum].GetNames(GetType(ROTATE_ANGLE))
        comboBox3.DataSource = Angles

        Dim barcodeType As String() = [Enum].GetNames(GetType(BARCODE_TYPE))
        comboBox4.DataSource = barcodeType
        Dim exceptions As String() = [Enum].GetNames(GetType(EXCEPTION_TYPE))
        comboBox6.DataSource = exceptions
        ' The label is filled from the control's current type, so it shows the starting type
        ' before the user picks one.
        label1.Text = BarcodeNETWindows1.BarcodeType.ToString()

    End Sub
    Private Sub comboBox1_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox1.Click
        ' The combo box opens a colour dialog on click instead of taking a typed value. Cancel
        ' returns early, so the current colour stays unchanged.
        Dim dlgResult = colorDialog1.ShowDialog()
        If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        BarcodeNETWindows1.BarcodeColor = colorDialog1.Color
        ' The chosen colour's name is written into the box's edit text. It only records what was
        ' picked. The colour itself was already applied on the line above.
        comboBox1.SelectedText = colorDialog1.Color.Name
    End Sub
    Private Sub comboBox2_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox2.Click
        Dim dlgResult = colorDialog1.ShowDialog()
        If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        BarcodeNETWindows1.TextColor = colorDialog1.Color
        comboBox2.SelectedText = colorDialog1.Color.Name
    End Sub
    Private Sub comboBox5_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox5.Click
        ' Works the same way for the font. Cancelling keeps the control's existing TextFont.
        Dim dlgResult = fontDialog1.ShowDialog()
        If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        BarcodeNETWindows1.TextFont = fontDialog1.Font
        comboBox5.SelectedText = fontDialog1.Font.Name
    End Sub

    Private Sub ShowBorder_CheckedChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles ShowBorder.CheckedChanged
        BarcodeNETWindows1.ShowBorder = DirectCast(sender, CheckBox).Checked
        Me.Refresh()
    End Sub


    Private Sub SilentMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SilentMode.CheckedChanged
        BarcodeNETWindows1.SilentMode = DirectCast(sender, CheckBox).Checked
        Me.Refresh()
    End Sub

    Private Sub ShowText_CheckedChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles ShowText.CheckedChanged
        BarcodeNETWindows1.ShowBarcodeText = DirectCast(sender, CheckBox).Checked
        Me.Refresh()
    End Sub
    Private Sub IncludeCheckSumDigit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IncludeCheckSumDigit.CheckedChanged
        BarcodeNETWindows1.IncludeChecksumDigit = DirectCast(sender, CheckBox).Checked
        Me.Refresh()
    End Sub
    Private Sub comboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox4.SelectedIndexChanged
        ' The enum converter parses the selected name, for example a member name taken from the
        ' list built in Load, back into a value.
        BarcodeNETWindows1.BarcodeType = CType(TypeDescriptor.GetConverter(GetType(BARCODE_TYPE)).ConvertFromString(DirectCast(sender, ComboBox).SelectedItem.ToString()), BARCODE_TYPE)
        ' The type is set first so that the default text and the default supplemental text below
        ' are fetched for the new type. Each default is copied into its text box and then into the
        ' control, keeping the box and the control in step.
        textBox1.Text = BarcodeNETWindows1.GetDefaultBarcodeText(BarcodeNETWindows1.BarcodeType)
        BarcodeNETWindows1.BarcodeText = textBox1.Text
        label1.Text = BarcodeNETWindows1.BarcodeType.ToString()
        SupplementalText.Text = BarcodeNETWindows1.GetDefaultSupplementalText(BarcodeNETWindows1.BarcodeType)
        BarcodeNETWindows1.SupplementalText = SupplementalText.Text
        Me.Refresh()
    End Sub

    Private Sub BarHieght_KeyUp1(ByVal sender As Object, ByVal e As KeyEventArgs) Handles BarHieght.KeyUp
        Try
            ' Every key release re-reads the whole box. Non-numeric text, an empty box after
            ' backspacing, or a number too large for Int32 makes Convert.ToInt32 throw, and the
            ' height falls back to 60. The print layout in pd_PrintPage uses this height for its
            ' vertical spacing.
            BarcodeNETWindows1.BarHeight = Convert.ToInt32(DirectCast(sender, TextBox).Text)
        Catch
            BarcodeNETWindows1.BarHeight = 60
        End Try
    End Sub
    Private Sub textBox2_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles textBox2.KeyUp
        BarcodeNETWindows1.CustomText = DirectCast(sender, TextBox).Text
    End Sub
    ''' <summary>
    ''' for printing 
    ''' </summary>

    Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button1.Click
        '* Since you want to print multiple barcodes one after the other 
        '* you should write your own Printing procedure for your printer.

        Dim pd As New System.Drawing.Printing.PrintDocument()

        ' if you use your own printing code you will need to override the default pages added to the print job.

        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        ' Print sends the document to the default printer and raises PrintPage through the handler
        ' attached above.
        pd.Print()

    End Sub
    Private Sub button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button2.Click
        Try
            ' The relative file names resolve against the current working directory. If any save
            ' throws, the remaining saves are skipped and the error message is shown. Files
            ' written before the failure stay on disk.
            BarcodeNETWindows1.SaveToFile("test.bmp", FILE_FORMAT.BMP)
            BarcodeNETWindows1.SaveToFile("test.jpg", FILE_FORMAT.JPG)
            BarcodeNETWindows1.SaveToFile("test.png", FILE_FORMAT.PNG)
            ' This call uses the overload without a FILE_FORMAT argument.
            BarcodeNETWindows1.SaveToFile("test2.gif")
            MessageBox.Show("Success save to current directory")
        Catch
            MessageBox.Show("Error saving files")
        End Try
    End Sub

    Private Sub textBox1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles textBox1.KeyUp
        ' Updates the barcode text on every key release, so the control always holds the box's
        ' full current text.
        BarcodeNETWindows1.BarcodeText = DirectCast(sender, TextBox).Text
    End Sub

    Private Sub comboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox3.SelectedIndexChanged
        BarcodeNETWindows1.RotateAngle = CType(TypeDescriptor.GetConverter(GetType(ROTATE_ANGLE)).ConvertFromString(DirectCast(sender, ComboBox).SelectedItem.ToString()), ROTATE_ANGLE)
    End Sub

    Private Sub comboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboBox6.SelectedIndexChanged
        BarcodeNETWindows1.ExceptionType = CType(TypeDescriptor.GetConverter(GetType(EXCEPTION_TYPE)).ConvertFromString(DirectCast(sender, ComboBox).SelectedItem.ToString()), EXCEPTION_TYPE)
    End Sub

    Private Sub BarWidth_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles BarWidth.KeyUp
        Try
            ' CInt parses the string as a number and rounds it, so "12.6" becomes 13. Text that
            ' cannot be converted throws, the exception is swallowed, and the previous width stays
            ' in effect.
            BarcodeNETWindows1.BarWidth = CInt(BarWidth.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SupplementalTexStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplementalTextStyle.SelectedIndexChanged
        ' Uses the same name-to-enum conversion as the other combo boxes, relying on the names
        ' loaded in Example1_Load.
        BarcodeNETWindows1.SupplementalTextStyle = CType(TypeDescriptor.GetConverter(GetType(SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(DirectCast(sender, ComboBox).SelectedItem.ToString()), SUPPLEMENTAL_TEXT_STYLE)
    End Sub

    Private Sub SupplementalText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SupplementalText.KeyUp
        ' Copies the box's full text on each key release. This also replaces any default that the
        ' barcode-type handler placed here.
        BarcodeNETWindows1.SupplementalText = SupplementalText.Text
    End Sub

End Class
