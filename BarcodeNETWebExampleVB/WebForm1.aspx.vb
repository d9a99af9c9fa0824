Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Imports System.Drawing
Imports System.Web.UI.WebControls

''' <summary>
''' Fills the form's drop-downs with the names of ValviNex enums on the first request, then on every
''' postback copies each control's value onto BarcodeNETImage1 through SetValue. SetValue catches
''' any failure and leaves its message in Label1. Button2_Click relies on that message to decide
''' whether to write image files. Choosing a barcode type resets the text boxes to that type's
''' defaults before settings are reapplied. Color and font lists are not filled here, so their items
''' must come from the page markup.
''' </summary>
Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Status line: SetValue clears it and writes an exception message on failure, and
    ''' Button2_Click treats any non-empty text as a failed SetValue.
    ''' </summary>
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Button2 As System.Web.UI.WebControls.Button
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents ExceptionType As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' The font size and name items come from the markup; the size text must parse as a number in
    ''' SetValue.
    ''' </summary>
    Protected WithEvents TextFontSize As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TextFontName As System.Web.UI.WebControls.DropDownList
    Protected WithEvents RotateAngle As System.Web.UI.WebControls.DropDownList
    Protected WithEvents FileFormat As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' The color lists' selected values are passed to Color.FromName in SetValue.
    ''' </summary>
    Protected WithEvents TextColor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BarcodeColor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BarWidth As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Read as the bar height in SetValue.
    ''' </summary>
    Protected WithEvents BarHieght As System.Web.UI.WebControls.TextBox
    Protected WithEvents CustomText As System.Web.UI.WebControls.TextBox
    Protected WithEvents BarcodeText As System.Web.UI.WebControls.TextBox
    Protected WithEvents IncludeCheckSumDigit As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ShowBorder As System.Web.UI.WebControls.CheckBox
    Protected WithEvents SilentMode As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ShowBarcodeText As System.Web.UI.WebControls.CheckBox
    Protected WithEvents BarcodeType As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Receives every setting from SetValue and writes the image files in Button2_Click.
    ''' </summary>
    Protected WithEvents BarcodeNETImage1 As ValviNex.BarcodeNETImage
    Protected WithEvents SupplementalText As System.Web.UI.WebControls.TextBox
    Protected WithEvents SupplementalTextStyle As System.Web.UI.WebControls.DropDownList

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Enum lists are bound only on the first request. On a postback the controls keep their view
    ''' state, and SetValue runs here and again in a click or selection handler.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        If (Not IsPostBack) Then
            ' Items are the enum member names, which SetValue turns back into values with
            ' TypeDescriptor converters, so both sides stay in step.
            Dim style_list() As String = System.Enum.GetNames(GetType(ValviNex.SUPPLEMENTAL_TEXT_STYLE))
            SupplementalTextStyle.DataSource = style_list
            SupplementalTextStyle.DataBind()

            Dim barcode_list As String() = [Enum].GetNames(GetType(ValviNex.BARCODE_TYPE))
            BarcodeType.DataSource = barcode_list
            BarcodeType.DataBind()

            Dim Exception_List As String() = [Enum].GetNames(GetType(ValviNex.EXCEPTION_TYPE))
            ExceptionType.DataSource = Exception_List
            ExceptionType.DataBind()

            Dim file_list As String() = [Enum].GetNames(GetType(ValviNex.FILE_FORMAT))
            FileFormat.DataSource = file_list
            FileFormat.DataBind()

            Dim rotate_list As String() = [Enum].GetNames(GetType(ValviNex.ROTATE_ANGLE))
            RotateAngle.DataSource = rotate_list
            RotateAngle.DataBind()
            ' Calls the selection handler with the list as sender, since it casts sender to
            ' DropDownList, to fill default texts for the first type and apply all settings; e is
            ' unused.
            BarcodeType_SelectedIndexChanged(BarcodeType, Nothing)

        Else
            SetValue()

        End If

    End Sub

    ''' <summary>
    ''' Applies settings in a fixed order inside one Try; when a step throws, earlier steps stay
    ''' applied and later ones are skipped.
    ''' </summary>
    Private Sub SetValue()

        Dim Mytype As ValviNex.BARCODE_TYPE
        Dim myExceptionType As ValviNex.EXCEPTION_TYPE
        Dim myFileFormat As ValviNex.FILE_FORMAT
        Dim myRotateAngle As ValviNex.ROTATE_ANGLE

        Dim myStyle As ValviNex.SUPPLEMENTAL_TEXT_STYLE
        Try
            Label1.Text = ""
            ' With Option Strict Off the Object returned by the converter narrows to the enum
            ' implicitly.
            Mytype = TypeDescriptor.GetConverter(GetType(ValviNex.BARCODE_TYPE)).ConvertFromString(BarcodeType.SelectedItem.ToString)

            BarcodeNETImage1.BarcodeType = Mytype
            BarcodeNETImage1.ShowBarcodeText = ShowBarcodeText.Checked
            BarcodeNETImage1.SilentMode = SilentMode.Checked
            BarcodeNETImage1.IncludeChecksumDigit = IncludeCheckSumDigit.Checked
            BarcodeNETImage1.ShowBorder = ShowBorder.Checked
            BarcodeNETImage1.BarcodeText = BarcodeText.Text
            BarcodeNETImage1.CustomText = CustomText.Text
            ' An empty or non-numeric box throws FormatException here, so the colors, font, width
            ' and supplemental settings after it are not applied.
            BarcodeNETImage1.BarHeight = System.Convert.ToInt32(BarHieght.Text)

            ' Color.FromName does not throw for an unknown name; it returns a color whose ARGB
            ' value is 0.
            BarcodeNETImage1.BarcodeColor = System.Drawing.Color.FromName(BarcodeColor.SelectedValue.ToString)

            BarcodeNETImage1.TextColor = System.Drawing.Color.FromName(TextColor.SelectedValue.ToString)

            myExceptionType = TypeDescriptor.GetConverter(GetType(ValviNex.EXCEPTION_TYPE)).ConvertFromString(ExceptionType.SelectedItem.ToString)
            BarcodeNETImage1.ExceptionType = myExceptionType

            myFileFormat = TypeDescriptor.GetConverter(GetType(ValviNex.FILE_FORMAT)).ConvertFromString(FileFormat.SelectedItem.ToString)
            BarcodeNETImage1.FileFormat = myFileFormat

            myRotateAngle = TypeDescriptor.GetConverter(GetType(ValviNex.ROTATE_ANGLE)).ConvertFromString(RotateAngle.SelectedItem.ToString)
            BarcodeNETImage1.RotateAngle = myRotateAngle
            ' The size text goes through Decimal to Single, so "12" becomes 12D then 12.0F, as the
            ' Font constructor takes a Single size.
            BarcodeNETImage1.TextFont = New Font(TextFontName.SelectedItem.Text, System.Convert.ToSingle(System.Convert.ToDecimal(TextFontSize.SelectedItem.Text)))


            BarcodeNETImage1.BarWidth = System.Convert.ToInt32(BarWidth.Text)

            'Add supplemental text and style
            BarcodeNETImage1.SupplementalText = SupplementalText.Text
            myStyle = TypeDescriptor.GetConverter(GetType(ValviNex.SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(SupplementalTextStyle.SelectedItem.ToString)
            BarcodeNETImage1.SupplementalTextStyle = myStyle


        Catch ex As Exception
            Label1.Text = ex.Message
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Try
            SetValue()
            ' SetValue shows a failed setting in Label1; nothing is saved then.
            If Label1.Text <> "" Then Exit Sub
            ' Files go to the application's physical root, which Server.MapPath derives from the
            ' virtual application path.
            BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath) & "\\" & "test.bmp", ValviNex.FILE_FORMAT.BMP)
            BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath) & "\\" & "test.jpg", ValviNex.FILE_FORMAT.JPG)
            BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath) & "\\" & "test.png", ValviNex.FILE_FORMAT.PNG)

            ' The one-argument overload passes no format, unlike the three calls above.
            BarcodeNETImage1.SaveToFile(Server.MapPath(Request.ApplicationPath) & "\\" & "test2.gif")
            Label1.Text = "Success save to current directory"
        Catch
            ' Any save failure replaces the status with a fixed message, and the exception's own
            ' text is dropped.
            Label1.Text = "Error saving files"
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        SetValue()

    End Sub

    Private Sub BarcodeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarcodeType.SelectedIndexChanged
        Dim Mytype As ValviNex.BARCODE_TYPE
        ' The type is read from sender rather than BarcodeType, so sender must be a DropDownList,
        ' as in the call from Page_Load.
        Mytype = TypeDescriptor.GetConverter(GetType(ValviNex.BARCODE_TYPE)).ConvertFromString(CType(sender, DropDownList).SelectedItem.ToString)

        ' Overwrites whatever the user typed with the chosen type's defaults from the barcode
        ' control.
        BarcodeText.Text = BarcodeNETImage1.GetDefaultBarcodeText(Mytype)
        SupplementalText.Text = BarcodeNETImage1.GetDefaultSupplementalText(Mytype)
        BarcodeNETImage1.SupplementalText = SupplementalText.Text
        ' Reapplies every setting so the control uses the new default texts together with the
        ' other current selections.
        SetValue()
    End Sub
End Class
