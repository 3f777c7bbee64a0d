' Declares, as the designer-generated half of a partial Windows Forms class, the controls of a
' multi-page data-entry form: one tab control, thirteen tab pages, and many text boxes, combo
' boxes, date pickers, labels and usrRegexControl instances, plus two private fields for state.
' Every control field is Friend WithEvents, so other code in the same assembly can reach the
' controls, and handlers in the other half of the class can bind to them with Handles clauses. The
' DesignerGenerated attribute marks the class for the Windows Forms designer, which rewrites these
' declarations whenever the layout is edited. Hand edits to this part can therefore be lost, so
' layout changes belong in the designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWellHeader
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The tab control is declared before its pages, but declaration order has no effect on layout.
    ''' Parent-child links and tab order are set where the controls are created and added, not by
    ''' these field declarations.
    ''' </summary>
    Friend WithEvents TabGPHeader As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Because of WithEvents, assigning a different TabPage to this field detaches any
    ''' Handles-bound handlers from the old page and attaches them to the new one. The same holds
    ''' for every WithEvents field below.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtWellname As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the text boxes, a ComboBox exposes both Text and SelectedIndex. Code reading this
    ''' field must choose which one it relies on, because typed text need not match any list item.
    ''' </summary>
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtUWI As System.Windows.Forms.TextBox
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtAFE As System.Windows.Forms.TextBox
    Friend WithEvents txtField As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' cmbWellType, cmbWellStatus and cmbAge1 to cmbAge4 are the other ComboBox fields, and the
    ''' same choice between Text and SelectedIndex applies to them.
    ''' </summary>
    Friend WithEvents cmbWellType As System.Windows.Forms.ComboBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtWellComments As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' The page fields are numbered TabPage1 to TabPage13 with no gaps, but they are not declared
    ''' in numeric order. TabPage4 and TabPage11 to TabPage13 appear further down, so searching by
    ''' name is more reliable than reading in sequence.
    ''' </summary>
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents txtSQ3 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cmbWellStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmbAge4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAge3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAge2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtProdForm3 As System.Windows.Forms.TextBox
    Friend WithEvents txtProdForm2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProdForm1 As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomFormation As System.Windows.Forms.TextBox
    Friend WithEvents cmbAge1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtBC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBC1 As System.Windows.Forms.TextBox
    Friend WithEvents txtWC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtWC1 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    ''' <summary>
    ''' Eight DateTimePicker fields are declared, numbered 1 to 8, split between this group and a
    ''' later one. A DateTimePicker always holds a date value, so it cannot show "no date" unless
    ''' its checkbox feature is used.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' These generic TextBox fields, numbered from TextBox1 upward with some numbers absent, carry
    ''' no descriptive name. Their purpose can only be read from the labels placed next to them.
    ''' </summary>
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    ''' <summary>
    ''' These fields use the project type usrRegexControl rather than a standard TextBox, so any
    ''' members used on them must exist on that type. Their numbering has gaps and is not in order.
    ''' </summary>
    Friend WithEvents UsrRegexControl73 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl96 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl95 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl94 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl93 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl92 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl91 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl90 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl89 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl88 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl87 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl86 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl85 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl84 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl83 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl82 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl81 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl97 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl104 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl103 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl102 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl101 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl100 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl99 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl98 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl110 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl109 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl108 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl107 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl106 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl105 As WeltaLia.usrRegexControl
    ''' <summary>
    ''' Despite its txt prefix, this field is a usrRegexControl and not a TextBox. Code written
    ''' against TextBox members will only compile if usrRegexControl provides them.
    ''' </summary>
    Friend WithEvents txtPPPressure As WeltaLia.usrRegexControl
    ''' <summary>
    ''' A Label whose text can be changed at run time through this field. It has the same Label type
    ''' as the numbered labels but a descriptive name.
    ''' </summary>
    Friend WithEvents lblLocationHints As System.Windows.Forms.Label
    Friend WithEvents UsrRegexControl10 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl9 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl13 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl12 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl11 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl14 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl111 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl112 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl113 As WeltaLia.usrRegexControl
    Friend WithEvents UsrRegexControl114 As WeltaLia.usrRegexControl
    Friend WithEvents txtRunCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' A second descriptively named Label, of the same kind as lblLocationHints.
    ''' </summary>
    Friend WithEvents lblBottomHoleHints As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker8 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtCLFile, txtSurfaceLocation and txtBottomLocation are plain TextBox fields, unlike
    ''' txtPPPressure, so standard TextBox members such as Text and TextChanged apply to them
    ''' directly.
    ''' </summary>
    Friend WithEvents txtCLFile As System.Windows.Forms.TextBox
    Friend WithEvents txtSurfaceLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomLocation As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Private field typed by the IControlLookUp interface, not by a concrete class, so any
    ''' implementation can be assigned. It has no initializer and starts as Nothing, so a member
    ''' call on it before assignment raises a NullReferenceException.
    ''' </summary>
    Private clsTestheader As IControlLookUp
    ''' <summary>
    ''' A private Boolean flag, which Visual Basic sets to False until code in the class assigns it.
    ''' Because it is not declared Shared, each form instance keeps its own value.
    ''' </summary>
    Private UpdateScreenDone As Boolean

End Class
