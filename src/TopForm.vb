' Declares the form's Windows Forms controls, along with the caption strings, result labels,
' error-message fragments and RGB color values that the form's analysis code reads, and handles
' construction and disposal. Instance field initializers run after the base Form constructor and
' before the rest of New, so every string, array and color below is already set when
' InitializeComponent creates the controls. Disposal releases the component container only for
' explicit disposal, then always hands off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TopForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these controls, and assigning a new
    ''' control to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents AMSTabPage As System.Windows.Forms.TabPage
    Friend WithEvents AnalysisButton_AMS As System.Windows.Forms.Button
    Friend WithEvents EstSettingGroupBox_AMS As System.Windows.Forms.GroupBox
    Friend WithEvents ModelCombo_AMS As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ExmkPicBox As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayButton_AMS As System.Windows.Forms.Button
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents TelrelixLabel As System.Windows.Forms.Label
    Friend WithEvents NDimCombo_AMS As System.Windows.Forms.ComboBox
    Friend WithEvents FixCombo_AMS As System.Windows.Forms.ComboBox
    Friend WithEvents EstProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents EstProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents EstProgressBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents EstLabel1 As System.Windows.Forms.Label
    Friend WithEvents EstLabel2 As System.Windows.Forms.Label
    Friend WithEvents EstLabel3 As System.Windows.Forms.Label

#Region "Private variable declarations"


#Region "Variables used throughout the TopForm"
    '-----Variables used throughout the TopForm-----

    Private missindex As String = "midemex jaldavio"
    ''' <summary>
    ''' With no As clause these fields are typed Object, so they hold boxed Integers and any
    ''' arithmetic on them is late bound, which needs Option Strict Off; the same applies to the
    ''' untyped string and color fields below.
    ''' </summary>
    Private equating = 0, coordkind = 2
    ''' <summary>
    ''' All of these start at 0 until code assigns them.
    ''' </summary>
    Private vcol, vrow, skycol, skyrow, bluecol, bluerow, ndim, nvm, matsize, nitem As Integer
    ''' <summary>
    ''' These start at 0.0.
    ''' </summary>
    Private s1, s2, s3, s4, s5 As Double

#End Region

#End Region

#Region "Label and message strings"
    '-----Variables common to all or most of the data analyses-----
    Private strver = "1.4"
    Private topdragdrop = "Drag and drop Excel data file (.xlsx) to the form."
    Private topitemselect = "Select items"
    Private topdata = "Data"
    Private topbrowse = "Browse..."
    ''' <summary>
    ''' Field initializers run in declaration order, so strver must stay above this line; if it
    ''' moved below, it would still be Nothing here and the version would concatenate as an empty
    ''' string.
    ''' </summary>
    Private strkojiro = "Midemex, K. (2012-) Prilerio Ver. " & strver
    Private topestgrp = "Estimation setting"
    Private topanalysis = "Analyze"
    Private topoutgrp = "Output options"
    Private topfit = "Fit indices"
    Private topatsdisplay = "Display map"
    Private DataWSComboTop = "Data worksheet"
    Private FixComboTop = "Coordinate fixing sheet"

    '-----AMS Analysis-----
    Private Icoordlabel() As String = {"X (Dimension 1)", "Y (Dimension 2)"}
    ''' <summary>
    ''' These are four parameter headings, in a fixed order that output code indexes by position.
    ''' </summary>
    Private Iparamlabel() As String = {"Mu (Mean Direction)", "Mu (Degree of Arc)", "Kappa (Concentration)", "Omega-square (Weight)"}
    ''' <summary>
    ''' There are twelve fit-index headings, and reordering them changes which heading goes with
    ''' each value position.
    ''' </summary>
    Private Ifitlabel() As String = {"Chi-square", "EDF (effective degrees of freedom)", "P-value", _
                                     "NFI", "RFI", "IFI", "TLI", "CFI", "RMSEA", _
                                     "AIC", "CAIC", "BIC"}
    Private Mfitlabel() As String = {"Stress", "Mean Error (ME)", "Root Mean Square Error (RMSE)"}

    ''' <summary>
    ''' This is a 4-by-2 Object table of caption and value pairs; the date and time value cells
    ''' start as empty strings so they can be filled in at run time. It reads strver, so it too
    ''' depends on declaration order.
    ''' </summary>
    Private Slabel1(,) As Object = {{"Prilerio", "Version " & strver}, _
                                    {"Developer", "MIDEMEX Telrelix (2012-)"}, _
                                    {"Execution Date", ""}, {"Execution Time", ""}}
    '-----Variables used exclusively for the result output in the Excel workbook-----

    Private stranalysismodel = "Analysis Model", strcoordfix = "Coordinate Fixing"
    ''' <summary>
    ''' These are three result sheet names.
    ''' </summary>
    Private sheetnamelist() As String = {"Matrix", "Item", "Summary"}

    Private figfontfamily = "Times New Roman"
    Private strdtmat = "Data Matrix", strinmat = "Input Matrix", strmomat = "Model Matrix"
    Private strremat = "Residual Matrix", stritem = "Item", strcoord = "Coordinate"
    Private strcencoord = "Centralized Coordinate"
    Private strparam = "von Mises Parameter", strfit = "Model Fit"
    Private strstage = "Stage"

    '-----Analysis Tab-----
    Private analysistabtooltip() As String = {"Analysis by AMISESCAL (asymmetric von Mises scaling)"}
    Private modelcombolist() As String = {"Continuous Data"}
    Private ndimcombolist() As String = {"N of Dimensions", "2D Model Space"}

    '-----Error messages-----
    Private filecmt() As String = {"Incorrect file format", "Excel books (*.xlsx)|*.xlsx", _
                                   "Select the Excel file to be opened.", _
                                   "Specify top-left data entry.", _
                                   "Select items to be analyzed."}
    Private fixformcmt() As String = {"Data worksheet cannot be selected.", "The item coordinates are fixed as the following values."}
    ''' <summary>
    ''' These fragments read as one sentence when an item number is placed after the first part and
    ''' item text after the second, for example "...of the 2-th item (A ) must be...".
    ''' </summary>
    Private fixcoordcmt() As String = {"The sum of squares of the fixed coordinates of the ", "-th item (", " ) must be smaller than or equal to 1.0."}
    Private fixmucmt() As String = {"The mean direction parameter of the ", "-th item (", " ) must be fixed within range [0, 2PI)."}
    ''' <summary>
    ''' This message has four parts, and the upper bound of the range goes between the third and the
    ''' closing "]."
    ''' </summary>
    Private fixkacmt() As String = {"The concentration parameter of the ", "-th item (", " ) must be fixed within range (0, ", "]."}
    Private fixomcmt1() As String = {"The concentration parameter of the ", "-th item (", " ) must also be fixed when the weight parameter of the item is fixed."}
    ''' <summary>
    ''' This is like the concentration message, except that the range closes with ")", so its upper
    ''' bound is excluded.
    ''' </summary>
    Private fixomcmt2() As String = {"The weight parameter of the ", "-th item (", " ) must fixed within range (0, ", ")."}
    Private fixncoordcmt As String = "The number of fixed coordinates must be more than or equal to 3."
    Private fixnparacmt3() As String = {"When the number of items is 3, all the concentration and weight parameters must be fixed."}
    Private fixnparacmt4() As String = {"When the number of items is 4, all the concentration parameters must be fixed."}
    Private fixnparacmt5() As String = {"When the number of items is 5, all the concentration parameters must be fixed."}
    ''' <summary>
    ''' These are two Object string fields, one with extra advice to fix item coordinates.
    ''' </summary>
    Private notconvergeend1 = "The solution did not converge.", notconvergeend2 = "The solution did not converge. Probably, the coordinates of one or more items are needed to be fixed."
    Private endcmt = "Analysis results added to the Excel workbook."

#End Region

#Region "Color definitions"
    '-----Color Setting-----
    Private truewhite = RGB(255, 255, 255), trueblack = RGB(0, 0, 0)
    ''' <summary>
    ''' RGB returns an Integer equal to red + green*256 + blue*65536, so truered is 255 and trueblue
    ''' is 16711680; this is not the ARGB layout of System.Drawing.Color.
    ''' </summary>
    Private truered = RGB(255, 0, 0), truegreen = RGB(0, 255, 0), trueblue = RGB(0, 0, 255)
    ''' <summary>
    ''' By the same formula this gray is 105 + 26880 + 6881280 = 6908265.
    ''' </summary>
    Private lightgray = RGB(105, 105, 105) '-----For background color-----

    '-----Background color-----

    Private darkred = RGB(255, 100, 100), lightred = RGB(255, 150, 150)
    Private darkorange = RGB(255, 170, 80), lightorange = RGB(255, 210, 140)
    Private darkblue = RGB(140, 190, 255), lightblue = RGB(180, 220, 255)
    Private darkgreen = RGB(150, 220, 150), lightgreen = RGB(180, 240, 180)
    Private darkpurple = RGB(220, 170, 255), lightpurple = RGB(230, 200, 255)
    Private darkpink = RGB(255, 130, 190), lightpink = RGB(255, 200, 240)

    '-----Coloring for massage box-----
    '-----For red massage-----

    Private Rcoloring3 = RGB(255, 130, 130), Rcoloring2 = RGB(255, 170, 170), Rcoloring1 = RGB(255, 210, 210)

    '-----For yellow massage-----

    Private Ycoloring3 = RGB(255, 195, 120), Ycoloring2 = RGB(255, 220, 160), Ycoloring1 = RGB(255, 245, 200)

    '-----For green massage-----

    Private correctcream = RGB(240, 230, 140)

    ''' <summary>
    ''' This is one more color in the same red-low-byte Integer layout.
    ''' </summary>
    Private figcorrect = RGB(220, 20, 60)

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code touches the WithEvents controls, since they
    ''' stay Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally lets base disposal run even if disposing the container throws.
        Try
            ' disposing is False on the finalizer path, where other managed objects must not be
            ' touched, and components may still be Nothing if no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its window handle and child controls here, so it runs last in
            ' every case.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
