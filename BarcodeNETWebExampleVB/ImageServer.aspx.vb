Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Copies optional query-string parameters onto the matching properties of the BarcodeNETWeb1
''' control, one parameter per property. Page_Init runs InitializeComponent first, then Page_Load
''' checks each parameter by name and converts its text. Colors, fonts, booleans and ValviNex enums
''' go through TypeDescriptor converters, bar sizes through Convert.ToInt32, and text values are
''' assigned as they are. A parameter that is missing or empty leaves the control's own value in
''' place, and no conversion is guarded, so a malformed value throws out of Page_Load.
''' </summary>
Public Class ImageServer
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Receives every setting read from the query string; a property whose parameter is absent
    ''' keeps whatever the control already holds.
    ''' </summary>
    Protected WithEvents BarcodeNETWeb1 As ValviNex.BarcodeNETWeb

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

#End Region

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each If below uses &lt;&gt; Nothing, which in Visual Basic compares against an empty string,
    ''' so both a missing key and an empty value such as "BarHeight=" fail the test.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        If Request.QueryString("BarcodeColor") <> Nothing Then
            ' ColorConverter accepts a color name such as "Red"; an unknown name throws instead of
            ' falling back to a default.
            BarcodeNETWeb1.BarcodeColor = CType(TypeDescriptor.GetConverter(GetType(Color)).ConvertFromString(Request.QueryString("BarcodeColor").ToString), System.Drawing.Color)
        End If

        If Request.QueryString("BarcodeType") <> Nothing Then
            ' EnumConverter matches a member name of BARCODE_TYPE; a name that is not a member
            ' throws.
            BarcodeNETWeb1.BarcodeType = CType(TypeDescriptor.GetConverter(GetType(ValviNex.BARCODE_TYPE)).ConvertFromString(Request.QueryString("BarcodeType").ToString), ValviNex.BARCODE_TYPE)
        End If

        If Request.QueryString("BarcodeText") <> Nothing Then
            BarcodeNETWeb1.BarcodeText = Request.QueryString("BarcodeText").ToString
        End If
        If Request.QueryString("BarHeight") <> Nothing Then

            ' Convert.ToInt32 needs a whole number: "40" gives 40, while "40.5" or "abc" throws
            ' FormatException, which nothing here catches.
            BarcodeNETWeb1.BarHeight = Convert.ToInt32(Request.QueryString("BarHeight").ToString)
        End If
        If Request.QueryString("CustomText") <> Nothing Then
            BarcodeNETWeb1.CustomText = Request.QueryString("CustomText").ToString
        End If

        If Request.QueryString("IncludeChecksumDigit") <> Nothing Then
            ' BooleanConverter accepts "True" or "False" in any letter case, while "1" or "yes"
            ' throws; the same holds for the other flags below.
            BarcodeNETWeb1.IncludeChecksumDigit = CType(TypeDescriptor.GetConverter(GetType(Boolean)).ConvertFromString(Request.QueryString("IncludeChecksumDigit").ToString), Boolean)
        End If

        If Request.QueryString("ShowBarcodeText") <> Nothing Then
            BarcodeNETWeb1.ShowBarcodeText = CType(TypeDescriptor.GetConverter(GetType(Boolean)).ConvertFromString(Request.QueryString("ShowBarcodeText").ToString), Boolean)
        End If

        If Request.QueryString("ShowBorder") <> Nothing Then
            BarcodeNETWeb1.ShowBorder = CType(TypeDescriptor.GetConverter(GetType(Boolean)).ConvertFromString(Request.QueryString("ShowBorder").ToString), Boolean)
        End If

        If Request.QueryString("TextColor") <> Nothing Then
            BarcodeNETWeb1.TextColor = CType(TypeDescriptor.GetConverter(GetType(Color)).ConvertFromString(Request.QueryString("TextColor").ToString), System.Drawing.Color)
        End If

        If Request.QueryString("FileFormat") <> Nothing Then
            ' Converted like BarcodeType, as are RotateAngle, ExceptionType and
            ' SupplementalTextStyle.
            BarcodeNETWeb1.FileFormat = CType(TypeDescriptor.GetConverter(GetType(ValviNex.FILE_FORMAT)).ConvertFromString(Request.QueryString("FileFormat").ToString), ValviNex.FILE_FORMAT)
        End If

        If Request.QueryString("RotateAngle") <> Nothing Then
            BarcodeNETWeb1.RotateAngle = CType(TypeDescriptor.GetConverter(GetType(ValviNex.ROTATE_ANGLE)).ConvertFromString(Request.QueryString("RotateAngle").ToString), ValviNex.ROTATE_ANGLE)
        End If

        If Request.QueryString("SilentMode") <> Nothing Then
            BarcodeNETWeb1.SilentMode = CType(TypeDescriptor.GetConverter(GetType(Boolean)).ConvertFromString(Request.QueryString("SilentMode").ToString), Boolean)
        End If

        If Request.QueryString("TextFont") <> Nothing Then
            ' FontConverter parses a description such as "Arial, 12pt" into a Font.
            BarcodeNETWeb1.TextFont = CType(TypeDescriptor.GetConverter(GetType(Font)).ConvertFromString(Request.QueryString("TextFont").ToString), System.Drawing.Font)
        End If

        If Request.QueryString("BarWidth") <> Nothing Then
            BarcodeNETWeb1.BarWidth = Convert.ToInt32(Request.QueryString("BarWidth").ToString)
        End If

        If Request.QueryString("ExceptionType") <> Nothing Then
            BarcodeNETWeb1.ExceptionType = CType(TypeDescriptor.GetConverter(GetType(ValviNex.EXCEPTION_TYPE)).ConvertFromString(Request.QueryString("ExceptionType").ToString), ValviNex.EXCEPTION_TYPE)
        End If

        If Request.QueryString("SupplementalText") <> Nothing Then
            ' Taken verbatim like BarcodeText and CustomText, with no check on length or
            ' characters.
            BarcodeNETWeb1.SupplementalText = Request.QueryString("SupplementalText").ToString
        End If

        If Request.QueryString("SupplementalTextStyle") <> Nothing Then
            BarcodeNETWeb1.SupplementalTextStyle = CType(TypeDescriptor.GetConverter(GetType(ValviNex.SUPPLEMENTAL_TEXT_STYLE)).ConvertFromString(Request.QueryString("SupplementalTextStyle").ToString), ValviNex.SUPPLEMENTAL_TEXT_STYLE)
        End If

    End Sub

End Class
