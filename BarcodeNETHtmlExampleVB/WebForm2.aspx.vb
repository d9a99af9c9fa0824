Public Class WebForm2
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Button1 As System.Web.UI.WebControls.Button
    Protected WithEvents ExceptionType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TextFontSize As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TextFontName As System.Web.UI.WebControls.DropDownList
    Protected WithEvents TextColor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BarcodeColor As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BarHieght As System.Web.UI.WebControls.TextBox
    Protected WithEvents CustomText As System.Web.UI.WebControls.TextBox
    Protected WithEvents BarcodeText As System.Web.UI.WebControls.TextBox
    Protected WithEvents IncludeCheckSumDigit As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ShowBorder As System.Web.UI.WebControls.CheckBox
    Protected WithEvents SilentMode As System.Web.UI.WebControls.CheckBox
    Protected WithEvents ShowBarcodeText As System.Web.UI.WebControls.CheckBox
    Protected WithEvents BarcodeType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents BarcodeNETHtml1 As ValviNex.BarcodeNETHtml
    Protected WithEvents SupplementalText As System.Web.UI.WebControls.TextBox
    Protected WithEvents SupplementalTextStyle As System.Web.UI.WebControls.DropDownList

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists are bound only on the first request. Postbacks read the current selections
        ' instead.
        If Not Me.IsPostBack Then
            'bind enums
            'populate combos
            Dim sts() As String = [Enum].GetNames(GetType(ValviNex.SUPPLEMENTAL_TEXT_STYLE))
            SupplementalTextStyle.DataSource = sts
            SupplementalTextStyle.DataBind()
            ' The items are the enum names, so ConvertFromString can parse the selection back to
            ' the enum.
            Dim bts() As String = [Enum].GetNames(GetType(ValviNex.BARCODE_TYPE))
            BarcodeType.DataSource = bts
            BarcodeType.DataBind()
            Dim ets() As String = [Enum].GetNames(GetType(ValviNex.EXCEPTION_TYPE))
            ExceptionType.DataSource = ets
            ExceptionType.DataBind()
            ' This must follow DataBind so an item is selected. The handler casts sender to
            ' DropDownList and ignores e. It runs after every list is bound.
            BarcodeType_SelectedIndexChanged(BarcodeType, Nothing)
        Else
            ' On postback the form values are applied here, before change or click handlers run,
            ' so those handlers call SetValue again after changing any field.
            SetValue()
        End If
    End Sub

    Private Sub SetValue()
        ' Any exception stops the remaining assignments, while earlier ones stay applied, and its
        ' message is shown in Label1. For example, a blank or non-numeric bar height makes
        ' Convert.ToInt32 throw, so the colours, font and supplemental settings are skipped.
        Try
            Label1.Text = ""
            'set properties
            BarcodeNETHtml1.BarcodeType = System.ComponentModel.TypeDescriptor.GetConverter( _
                                           GetType(ValviNex.BARCODE_TYPE)).ConvertFromString(BarcodeType.SelectedItem.ToString)
            BarcodeNETHtml1.ShowBarcodeText = ShowBarcodeText.Checked
            BarcodeNETHtml1.SilentMode = SilentMode.Checked
            BarcodeNETHtml1.IncludeChecksumDigit = IncludeCheckSumDigit.Checked
            BarcodeNETHtml1.ShowBorder = ShowBorder.Checked
            BarcodeNETHtml1.BarcodeText = BarcodeText.Text
            BarcodeNETHtml1.CustomText = CustomText.Text
            BarcodeNETHtml1.BarHeight = Convert.ToInt32(BarHieght.Text)
            BarcodeNETHtml1.BarcodeColor = Drawing.Color.FromName(BarcodeColor.SelectedValue.ToString)
            BarcodeNETHtml1.TextColor = Drawing.Color.FromName(TextColor.SelectedValue.ToString)
            BarcodeNETHtml1.ExceptionType = System.ComponentModel.TypeDescriptor.GetConverter( _
                                           GetType(ValviNex.EXCEPTION_TYPE)).ConvertFromString(ExceptionType.SelectedItem.ToString)
            ' The size is in points, so "12" gives a 12-point font.
            BarcodeNETHtml1.TextFont = New System.Drawing.Font(TextFontName.SelectedItem.Text, _
                                        Convert.ToDecimal(TextFontSize.SelectedItem.Text))
            BarcodeNETHtml1.SupplementalText = SupplementalText.Text
            BarcodeNETHtml1.SupplementalTextStyle = System.ComponentModel.TypeDescriptor.GetConverter( _
                                           GetType(ValviNex.SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(SupplementalTextStyle.SelectedItem.ToString)
        Catch ex As Exception
            Label1.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' This overwrites both text boxes with the defaults for the new type, discarding what the user
    ''' typed.
    ''' </summary>
    Private Sub BarcodeType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BarcodeType.SelectedIndexChanged
        'when the user pick another barcode type change the default text
        Dim b As ValviNex.BARCODE_TYPE = CType( _
                        System.ComponentModel.TypeDescriptor.GetConverter( _
                        GetType(ValviNex.BARCODE_TYPE)).ConvertFromString( _
                        (CType(sender, System.Web.UI.WebControls.DropDownList).SelectedItem.ToString)), ValviNex.BARCODE_TYPE)

        'set default text for that barcode type
        'text to encode
        BarcodeText.Text = BarcodeNETHtml1.GetDefaultBarcodeText(b)

        'text to show under barcode
        SupplementalText.Text = BarcodeNETHtml1.GetDefaultSupplementalText(b)
        'set
        BarcodeNETHtml1.SupplementalText = SupplementalText.Text
        SetValue()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SetValue()
    End Sub
End Class
