Partial Class frmWellHeader
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents txtCoreComments As System.Windows.Forms.TextBox
    Friend WithEvents txtCoreFormation As System.Windows.Forms.TextBox
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents cmbCoreType As System.Windows.Forms.ComboBox
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents cmbCoreNo As System.Windows.Forms.ComboBox
    Friend WithEvents txtSideWallComments As System.Windows.Forms.TextBox
    Friend WithEvents txtSideWallFormation As System.Windows.Forms.TextBox
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents cmbSideWallCoreNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents txtDSTRecovery As System.Windows.Forms.TextBox
    Friend WithEvents txtDSTFlow As System.Windows.Forms.TextBox
    Friend WithEvents txtDSTFormation As System.Windows.Forms.TextBox
    Friend WithEvents txtDSTCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtDSTType As System.Windows.Forms.TextBox
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents cmbDSTNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents txtPPComments As System.Windows.Forms.TextBox
    Friend WithEvents txtPPFormation As System.Windows.Forms.TextBox
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents cmbPressurePoint As System.Windows.Forms.ComboBox
    Friend WithEvents txtRunComment As System.Windows.Forms.TextBox
    Friend WithEvents txtRunLogSuite As System.Windows.Forms.TextBox
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    ''' <summary>
    ''' Each field's Tag is the header key it is loaded from and saved to; the numbered entries
    ''' start on entry 1 and are retagged by the Init* subs.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabGPHeader = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWellname = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtField = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtProvince = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUWI = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAFE = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCLFile = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbWellType = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbWellStatus = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtWellComments = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSurfaceLocation = New System.Windows.Forms.TextBox
        Me.lblLocationHints = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.UsrRegexControl1 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl3 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl5 = New WeltaLia.usrRegexControl
        Me.Label20 = New System.Windows.Forms.Label
        Me.UsrRegexControl6 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl7 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl8 = New WeltaLia.usrRegexControl
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtWC1 = New System.Windows.Forms.TextBox
        Me.txtWC2 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtBottomLocation = New System.Windows.Forms.TextBox
        Me.lblBottomHoleHints = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtBC1 = New System.Windows.Forms.TextBox
        Me.txtBC2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.UsrRegexControl15 = New WeltaLia.usrRegexControl
        Me.Label28 = New System.Windows.Forms.Label
        Me.UsrRegexControl16 = New WeltaLia.usrRegexControl
        Me.Label29 = New System.Windows.Forms.Label
        Me.UsrRegexControl17 = New WeltaLia.usrRegexControl
        Me.Label30 = New System.Windows.Forms.Label
        Me.UsrRegexControl18 = New WeltaLia.usrRegexControl
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.UsrRegexControl19 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl20 = New WeltaLia.usrRegexControl
        Me.Label35 = New System.Windows.Forms.Label
        Me.UsrRegexControl21 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl22 = New WeltaLia.usrRegexControl
        Me.Label36 = New System.Windows.Forms.Label
        Me.UsrRegexControl23 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl24 = New WeltaLia.usrRegexControl
        Me.Label37 = New System.Windows.Forms.Label
        Me.UsrRegexControl25 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl26 = New WeltaLia.usrRegexControl
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtBottomFormation = New System.Windows.Forms.TextBox
        Me.cmbAge1 = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtProdForm1 = New System.Windows.Forms.TextBox
        Me.cmbAge2 = New System.Windows.Forms.ComboBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtProdForm2 = New System.Windows.Forms.TextBox
        Me.cmbAge3 = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtProdForm3 = New System.Windows.Forms.TextBox
        Me.cmbAge4 = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label45 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label46 = New System.Windows.Forms.Label
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.Label47 = New System.Windows.Forms.Label
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.UsrRegexControl27 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl28 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl29 = New WeltaLia.usrRegexControl
        Me.Label65 = New System.Windows.Forms.Label
        Me.UsrRegexControl30 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl31 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl32 = New WeltaLia.usrRegexControl
        Me.Label66 = New System.Windows.Forms.Label
        Me.UsrRegexControl33 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl34 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl35 = New WeltaLia.usrRegexControl
        Me.Label67 = New System.Windows.Forms.Label
        Me.UsrRegexControl36 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl37 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl38 = New WeltaLia.usrRegexControl
        Me.Label68 = New System.Windows.Forms.Label
        Me.UsrRegexControl39 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl40 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl41 = New WeltaLia.usrRegexControl
        Me.Label69 = New System.Windows.Forms.Label
        Me.UsrRegexControl42 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl43 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl44 = New WeltaLia.usrRegexControl
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.UsrRegexControl45 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl46 = New WeltaLia.usrRegexControl
        Me.Label74 = New System.Windows.Forms.Label
        Me.UsrRegexControl47 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl48 = New WeltaLia.usrRegexControl
        Me.Label75 = New System.Windows.Forms.Label
        Me.UsrRegexControl49 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl50 = New WeltaLia.usrRegexControl
        Me.Label76 = New System.Windows.Forms.Label
        Me.UsrRegexControl51 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl52 = New WeltaLia.usrRegexControl
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.UsrRegexControl53 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl54 = New WeltaLia.usrRegexControl
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.UsrRegexControl55 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl56 = New WeltaLia.usrRegexControl
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.UsrRegexControl57 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl58 = New WeltaLia.usrRegexControl
        Me.txtSQ3 = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.UsrRegexControl59 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl60 = New WeltaLia.usrRegexControl
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker
        Me.Label89 = New System.Windows.Forms.Label
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker
        Me.Label90 = New System.Windows.Forms.Label
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl61 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl62 = New WeltaLia.usrRegexControl
        Me.Label95 = New System.Windows.Forms.Label
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl63 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl64 = New WeltaLia.usrRegexControl
        Me.Label96 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl65 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl66 = New WeltaLia.usrRegexControl
        Me.Label97 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl67 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl68 = New WeltaLia.usrRegexControl
        Me.Label98 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.UsrRegexControl69 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl70 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl71 = New WeltaLia.usrRegexControl
        Me.Label105 = New System.Windows.Forms.Label
        Me.UsrRegexControl72 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl73 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl74 = New WeltaLia.usrRegexControl
        Me.Label106 = New System.Windows.Forms.Label
        Me.UsrRegexControl75 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl76 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl77 = New WeltaLia.usrRegexControl
        Me.Label107 = New System.Windows.Forms.Label
        Me.UsrRegexControl78 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl79 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl80 = New WeltaLia.usrRegexControl
        Me.Label108 = New System.Windows.Forms.Label
        Me.UsrRegexControl81 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl82 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl83 = New WeltaLia.usrRegexControl
        Me.Label109 = New System.Windows.Forms.Label
        Me.UsrRegexControl84 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl85 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl86 = New WeltaLia.usrRegexControl
        Me.Label110 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.UsrRegexControl87 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl88 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl89 = New WeltaLia.usrRegexControl
        Me.Label116 = New System.Windows.Forms.Label
        Me.UsrRegexControl90 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl91 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl92 = New WeltaLia.usrRegexControl
        Me.Label117 = New System.Windows.Forms.Label
        Me.UsrRegexControl93 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl94 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl95 = New WeltaLia.usrRegexControl
        Me.Label118 = New System.Windows.Forms.Label
        Me.UsrRegexControl96 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl97 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl98 = New WeltaLia.usrRegexControl
        Me.Label119 = New System.Windows.Forms.Label
        Me.UsrRegexControl99 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl100 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl101 = New WeltaLia.usrRegexControl
        Me.Label120 = New System.Windows.Forms.Label
        Me.UsrRegexControl102 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl103 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl104 = New WeltaLia.usrRegexControl
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label124 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl105 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl106 = New WeltaLia.usrRegexControl
        Me.Label126 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl107 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl108 = New WeltaLia.usrRegexControl
        Me.Label127 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.UsrRegexControl109 = New WeltaLia.usrRegexControl
        Me.UsrRegexControl110 = New WeltaLia.usrRegexControl
        Me.Label165 = New System.Windows.Forms.Label
        Me.cmbCoreNo = New System.Windows.Forms.ComboBox
        Me.Label166 = New System.Windows.Forms.Label
        Me.cmbCoreType = New System.Windows.Forms.ComboBox
        Me.Label167 = New System.Windows.Forms.Label
        Me.txtCoreFormation = New System.Windows.Forms.TextBox
        Me.Label168 = New System.Windows.Forms.Label
        Me.UsrRegexControl9 = New WeltaLia.usrRegexControl
        Me.Label169 = New System.Windows.Forms.Label
        Me.UsrRegexControl10 = New WeltaLia.usrRegexControl
        Me.Label170 = New System.Windows.Forms.Label
        Me.UsrRegexControl11 = New WeltaLia.usrRegexControl
        Me.Label171 = New System.Windows.Forms.Label
        Me.UsrRegexControl12 = New WeltaLia.usrRegexControl
        Me.Label172 = New System.Windows.Forms.Label
        Me.txtCoreComments = New System.Windows.Forms.TextBox
        Me.Label173 = New System.Windows.Forms.Label
        Me.Label174 = New System.Windows.Forms.Label
        Me.cmbSideWallCoreNo = New System.Windows.Forms.ComboBox
        Me.Label175 = New System.Windows.Forms.Label
        Me.txtSideWallFormation = New System.Windows.Forms.TextBox
        Me.Label176 = New System.Windows.Forms.Label
        Me.UsrRegexControl13 = New WeltaLia.usrRegexControl
        Me.Label177 = New System.Windows.Forms.Label
        Me.txtSideWallComments = New System.Windows.Forms.TextBox
        Me.Label178 = New System.Windows.Forms.Label
        Me.Label179 = New System.Windows.Forms.Label
        Me.cmbDSTNo = New System.Windows.Forms.ComboBox
        Me.Label180 = New System.Windows.Forms.Label
        Me.UsrRegexControl112 = New WeltaLia.usrRegexControl
        Me.Label181 = New System.Windows.Forms.Label
        Me.UsrRegexControl113 = New WeltaLia.usrRegexControl
        Me.Label182 = New System.Windows.Forms.Label
        Me.txtDSTCompany = New System.Windows.Forms.TextBox
        Me.Label183 = New System.Windows.Forms.Label
        Me.txtDSTType = New System.Windows.Forms.TextBox
        Me.Label184 = New System.Windows.Forms.Label
        Me.txtDSTFormation = New System.Windows.Forms.TextBox
        Me.Label185 = New System.Windows.Forms.Label
        Me.txtDSTFlow = New System.Windows.Forms.TextBox
        Me.Label186 = New System.Windows.Forms.Label
        Me.txtDSTRecovery = New System.Windows.Forms.TextBox
        Me.Label187 = New System.Windows.Forms.Label
        Me.cmbPressurePoint = New System.Windows.Forms.ComboBox
        Me.Label188 = New System.Windows.Forms.Label
        Me.UsrRegexControl114 = New WeltaLia.usrRegexControl
        Me.Label189 = New System.Windows.Forms.Label
        Me.txtPPFormation = New System.Windows.Forms.TextBox
        Me.Label190 = New System.Windows.Forms.Label
        Me.txtPPPressure = New WeltaLia.usrRegexControl
        Me.Label191 = New System.Windows.Forms.Label
        Me.txtPPComments = New System.Windows.Forms.TextBox
        Me.Label192 = New System.Windows.Forms.Label
        Me.Label193 = New System.Windows.Forms.Label
        Me.cmbRunNo = New System.Windows.Forms.ComboBox
        Me.Label194 = New System.Windows.Forms.Label
        Me.txtRunCompany = New System.Windows.Forms.TextBox
        Me.Label195 = New System.Windows.Forms.Label
        Me.UsrRegexControl14 = New WeltaLia.usrRegexControl
        Me.Label196 = New System.Windows.Forms.Label
        Me.UsrRegexControl111 = New WeltaLia.usrRegexControl
        Me.Label197 = New System.Windows.Forms.Label
        Me.txtRunLogSuite = New System.Windows.Forms.TextBox
        Me.Label198 = New System.Windows.Forms.Label
        Me.txtRunComment = New System.Windows.Forms.TextBox
        Me.Label128 = New System.Windows.Forms.Label
        Me.Label129 = New System.Windows.Forms.Label
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label132 = New System.Windows.Forms.Label
        Me.Label133 = New System.Windows.Forms.Label
        Me.Label134 = New System.Windows.Forms.Label
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label154 = New System.Windows.Forms.Label
        Me.Label155 = New System.Windows.Forms.Label
        Me.Label152 = New System.Windows.Forms.Label
        Me.Label153 = New System.Windows.Forms.Label
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label140 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label163 = New System.Windows.Forms.Label
        Me.Label164 = New System.Windows.Forms.Label
        Me.Label161 = New System.Windows.Forms.Label
        Me.Label162 = New System.Windows.Forms.Label
        Me.Label160 = New System.Windows.Forms.Label
        Me.Label159 = New System.Windows.Forms.Label
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label157 = New System.Windows.Forms.Label
        Me.Label156 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabGPHeader.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabGPHeader
        '
        Me.TabGPHeader.Controls.Add(Me.TabPage1)
        Me.TabGPHeader.Controls.Add(Me.TabPage2)
        Me.TabGPHeader.Controls.Add(Me.TabPage3)
        Me.TabGPHeader.Controls.Add(Me.TabPage4)
        Me.TabGPHeader.Controls.Add(Me.TabPage5)
        Me.TabGPHeader.Controls.Add(Me.TabPage6)
        Me.TabGPHeader.Controls.Add(Me.TabPage7)
        Me.TabGPHeader.Controls.Add(Me.TabPage8)
        Me.TabGPHeader.Controls.Add(Me.TabPage9)
        Me.TabGPHeader.Controls.Add(Me.TabPage10)
        Me.TabGPHeader.Controls.Add(Me.TabPage11)
        Me.TabGPHeader.Controls.Add(Me.TabPage12)
        Me.TabGPHeader.Controls.Add(Me.TabPage13)
        Me.TabGPHeader.Location = New System.Drawing.Point(8, 8)
        Me.TabGPHeader.Multiline = True
        Me.TabGPHeader.Name = "TabGPHeader"
        Me.TabGPHeader.SelectedIndex = 0
        Me.TabGPHeader.Size = New System.Drawing.Size(664, 470)
        Me.TabGPHeader.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtWellname)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtCompany)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtField)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtProvince)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtCountry)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtUWI)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtLicense)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtAFE)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtCLFile)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.cmbWellType)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.cmbWellStatus)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtWellComments)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Well"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.cmbLocation)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtSurfaceLocation)
        Me.TabPage2.Controls.Add(Me.lblLocationHints)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl1)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl3)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl5)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl6)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl7)
        Me.TabPage2.Controls.Add(Me.UsrRegexControl8)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtWC1)
        Me.TabPage2.Controls.Add(Me.txtWC2)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtBottomLocation)
        Me.TabPage2.Controls.Add(Me.lblBottomHoleHints)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtBC1)
        Me.TabPage2.Controls.Add(Me.txtBC2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Location"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl15)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl16)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl17)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl18)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl19)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl20)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl21)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl22)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl23)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl24)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl25)
        Me.TabPage3.Controls.Add(Me.UsrRegexControl26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Depths"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.Label40)
        Me.TabPage4.Controls.Add(Me.txtBottomFormation)
        Me.TabPage4.Controls.Add(Me.cmbAge1)
        Me.TabPage4.Controls.Add(Me.Label41)
        Me.TabPage4.Controls.Add(Me.txtProdForm1)
        Me.TabPage4.Controls.Add(Me.cmbAge2)
        Me.TabPage4.Controls.Add(Me.Label42)
        Me.TabPage4.Controls.Add(Me.txtProdForm2)
        Me.TabPage4.Controls.Add(Me.cmbAge3)
        Me.TabPage4.Controls.Add(Me.Label43)
        Me.TabPage4.Controls.Add(Me.txtProdForm3)
        Me.TabPage4.Controls.Add(Me.cmbAge4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Formations"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label44)
        Me.TabPage5.Controls.Add(Me.DateTimePicker1)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Controls.Add(Me.DateTimePicker2)
        Me.TabPage5.Controls.Add(Me.Label46)
        Me.TabPage5.Controls.Add(Me.DateTimePicker3)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.DateTimePicker4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Dates"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label60)
        Me.TabPage6.Controls.Add(Me.Label61)
        Me.TabPage6.Controls.Add(Me.Label62)
        Me.TabPage6.Controls.Add(Me.Label63)
        Me.TabPage6.Controls.Add(Me.Label64)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl27)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl28)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl29)
        Me.TabPage6.Controls.Add(Me.Label65)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl30)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl31)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl32)
        Me.TabPage6.Controls.Add(Me.Label66)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl33)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl34)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl35)
        Me.TabPage6.Controls.Add(Me.Label67)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl36)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl37)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl38)
        Me.TabPage6.Controls.Add(Me.Label68)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl39)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl40)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl41)
        Me.TabPage6.Controls.Add(Me.Label69)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl42)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl43)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl44)
        Me.TabPage6.Controls.Add(Me.Label70)
        Me.TabPage6.Controls.Add(Me.Label71)
        Me.TabPage6.Controls.Add(Me.Label72)
        Me.TabPage6.Controls.Add(Me.Label73)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl45)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl46)
        Me.TabPage6.Controls.Add(Me.Label74)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl47)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl48)
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl49)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl50)
        Me.TabPage6.Controls.Add(Me.Label76)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl51)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl52)
        Me.TabPage6.Controls.Add(Me.Label77)
        Me.TabPage6.Controls.Add(Me.Label78)
        Me.TabPage6.Controls.Add(Me.Label79)
        Me.TabPage6.Controls.Add(Me.Label80)
        Me.TabPage6.Controls.Add(Me.Label81)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl53)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl54)
        Me.TabPage6.Controls.Add(Me.TextBox1)
        Me.TabPage6.Controls.Add(Me.Label82)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl55)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl56)
        Me.TabPage6.Controls.Add(Me.TextBox2)
        Me.TabPage6.Controls.Add(Me.Label83)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl57)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl58)
        Me.TabPage6.Controls.Add(Me.txtSQ3)
        Me.TabPage6.Controls.Add(Me.Label84)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl59)
        Me.TabPage6.Controls.Add(Me.UsrRegexControl60)
        Me.TabPage6.Controls.Add(Me.TextBox3)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Samples"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label85)
        Me.TabPage7.Controls.Add(Me.TextBox21)
        Me.TabPage7.Controls.Add(Me.Label86)
        Me.TabPage7.Controls.Add(Me.Label87)
        Me.TabPage7.Controls.Add(Me.Label88)
        Me.TabPage7.Controls.Add(Me.DateTimePicker5)
        Me.TabPage7.Controls.Add(Me.DateTimePicker6)
        Me.TabPage7.Controls.Add(Me.Label89)
        Me.TabPage7.Controls.Add(Me.DateTimePicker7)
        Me.TabPage7.Controls.Add(Me.DateTimePicker8)
        Me.TabPage7.Controls.Add(Me.Label90)
        Me.TabPage7.Controls.Add(Me.Label91)
        Me.TabPage7.Controls.Add(Me.Label92)
        Me.TabPage7.Controls.Add(Me.Label93)
        Me.TabPage7.Controls.Add(Me.Label94)
        Me.TabPage7.Controls.Add(Me.TextBox22)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl61)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl62)
        Me.TabPage7.Controls.Add(Me.Label95)
        Me.TabPage7.Controls.Add(Me.TextBox23)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl63)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl64)
        Me.TabPage7.Controls.Add(Me.Label96)
        Me.TabPage7.Controls.Add(Me.TextBox24)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl65)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl66)
        Me.TabPage7.Controls.Add(Me.Label97)
        Me.TabPage7.Controls.Add(Me.TextBox25)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl67)
        Me.TabPage7.Controls.Add(Me.UsrRegexControl68)
        Me.TabPage7.Controls.Add(Me.Label98)
        Me.TabPage7.Controls.Add(Me.TextBox26)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Personnel"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label99)
        Me.TabPage8.Controls.Add(Me.Label100)
        Me.TabPage8.Controls.Add(Me.Label101)
        Me.TabPage8.Controls.Add(Me.Label102)
        Me.TabPage8.Controls.Add(Me.Label103)
        Me.TabPage8.Controls.Add(Me.TextBox4)
        Me.TabPage8.Controls.Add(Me.Label104)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl69)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl70)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl71)
        Me.TabPage8.Controls.Add(Me.Label105)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl72)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl73)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl74)
        Me.TabPage8.Controls.Add(Me.Label106)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl75)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl76)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl77)
        Me.TabPage8.Controls.Add(Me.Label107)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl78)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl79)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl80)
        Me.TabPage8.Controls.Add(Me.Label108)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl81)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl82)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl83)
        Me.TabPage8.Controls.Add(Me.Label109)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl84)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl85)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl86)
        Me.TabPage8.Controls.Add(Me.Label110)
        Me.TabPage8.Controls.Add(Me.Label111)
        Me.TabPage8.Controls.Add(Me.Label112)
        Me.TabPage8.Controls.Add(Me.Label113)
        Me.TabPage8.Controls.Add(Me.Label114)
        Me.TabPage8.Controls.Add(Me.TextBox5)
        Me.TabPage8.Controls.Add(Me.Label115)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl87)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl88)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl89)
        Me.TabPage8.Controls.Add(Me.Label116)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl90)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl91)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl92)
        Me.TabPage8.Controls.Add(Me.Label117)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl93)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl94)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl95)
        Me.TabPage8.Controls.Add(Me.Label118)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl96)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl97)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl98)
        Me.TabPage8.Controls.Add(Me.Label119)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl99)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl100)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl101)
        Me.TabPage8.Controls.Add(Me.Label120)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl102)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl103)
        Me.TabPage8.Controls.Add(Me.UsrRegexControl104)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Hole and Casing"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label121)
        Me.TabPage9.Controls.Add(Me.Label122)
        Me.TabPage9.Controls.Add(Me.Label123)
        Me.TabPage9.Controls.Add(Me.Label124)
        Me.TabPage9.Controls.Add(Me.TextBox6)
        Me.TabPage9.Controls.Add(Me.Label125)
        Me.TabPage9.Controls.Add(Me.TextBox7)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl105)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl106)
        Me.TabPage9.Controls.Add(Me.Label126)
        Me.TabPage9.Controls.Add(Me.TextBox8)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl107)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl108)
        Me.TabPage9.Controls.Add(Me.Label127)
        Me.TabPage9.Controls.Add(Me.TextBox9)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl109)
        Me.TabPage9.Controls.Add(Me.UsrRegexControl110)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Mud"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label165)
        Me.TabPage10.Controls.Add(Me.cmbCoreNo)
        Me.TabPage10.Controls.Add(Me.Label166)
        Me.TabPage10.Controls.Add(Me.cmbCoreType)
        Me.TabPage10.Controls.Add(Me.Label167)
        Me.TabPage10.Controls.Add(Me.txtCoreFormation)
        Me.TabPage10.Controls.Add(Me.Label168)
        Me.TabPage10.Controls.Add(Me.UsrRegexControl9)
        Me.TabPage10.Controls.Add(Me.Label169)
        Me.TabPage10.Controls.Add(Me.UsrRegexControl10)
        Me.TabPage10.Controls.Add(Me.Label170)
        Me.TabPage10.Controls.Add(Me.UsrRegexControl11)
        Me.TabPage10.Controls.Add(Me.Label171)
        Me.TabPage10.Controls.Add(Me.UsrRegexControl12)
        Me.TabPage10.Controls.Add(Me.Label172)
        Me.TabPage10.Controls.Add(Me.txtCoreComments)
        Me.TabPage10.Controls.Add(Me.Label173)
        Me.TabPage10.Controls.Add(Me.Label174)
        Me.TabPage10.Controls.Add(Me.cmbSideWallCoreNo)
        Me.TabPage10.Controls.Add(Me.Label175)
        Me.TabPage10.Controls.Add(Me.txtSideWallFormation)
        Me.TabPage10.Controls.Add(Me.Label176)
        Me.TabPage10.Controls.Add(Me.UsrRegexControl13)
        Me.TabPage10.Controls.Add(Me.Label177)
        Me.TabPage10.Controls.Add(Me.txtSideWallComments)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Cores"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label178)
        Me.TabPage11.Controls.Add(Me.Label179)
        Me.TabPage11.Controls.Add(Me.cmbDSTNo)
        Me.TabPage11.Controls.Add(Me.Label180)
        Me.TabPage11.Controls.Add(Me.UsrRegexControl112)
        Me.TabPage11.Controls.Add(Me.Label181)
        Me.TabPage11.Controls.Add(Me.UsrRegexControl113)
        Me.TabPage11.Controls.Add(Me.Label182)
        Me.TabPage11.Controls.Add(Me.txtDSTCompany)
        Me.TabPage11.Controls.Add(Me.Label183)
        Me.TabPage11.Controls.Add(Me.txtDSTType)
        Me.TabPage11.Controls.Add(Me.Label184)
        Me.TabPage11.Controls.Add(Me.txtDSTFormation)
        Me.TabPage11.Controls.Add(Me.Label185)
        Me.TabPage11.Controls.Add(Me.txtDSTFlow)
        Me.TabPage11.Controls.Add(Me.Label186)
        Me.TabPage11.Controls.Add(Me.txtDSTRecovery)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "DST"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label187)
        Me.TabPage12.Controls.Add(Me.cmbPressurePoint)
        Me.TabPage12.Controls.Add(Me.Label188)
        Me.TabPage12.Controls.Add(Me.UsrRegexControl114)
        Me.TabPage12.Controls.Add(Me.Label189)
        Me.TabPage12.Controls.Add(Me.txtPPFormation)
        Me.TabPage12.Controls.Add(Me.Label190)
        Me.TabPage12.Controls.Add(Me.txtPPPressure)
        Me.TabPage12.Controls.Add(Me.Label191)
        Me.TabPage12.Controls.Add(Me.txtPPComments)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "Pressure Points"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.Label192)
        Me.TabPage13.Controls.Add(Me.Label193)
        Me.TabPage13.Controls.Add(Me.cmbRunNo)
        Me.TabPage13.Controls.Add(Me.Label194)
        Me.TabPage13.Controls.Add(Me.txtRunCompany)
        Me.TabPage13.Controls.Add(Me.Label195)
        Me.TabPage13.Controls.Add(Me.UsrRegexControl14)
        Me.TabPage13.Controls.Add(Me.Label196)
        Me.TabPage13.Controls.Add(Me.UsrRegexControl111)
        Me.TabPage13.Controls.Add(Me.Label197)
        Me.TabPage13.Controls.Add(Me.txtRunLogSuite)
        Me.TabPage13.Controls.Add(Me.Label198)
        Me.TabPage13.Controls.Add(Me.txtRunComment)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "Wireline Runs"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Well Name"
        '
        'txtWellname
        '
        Me.txtWellname.Location = New System.Drawing.Point(146, 12)
        Me.txtWellname.Name = "txtWellname"
        Me.txtWellname.Size = New System.Drawing.Size(300, 20)
        Me.txtWellname.TabIndex = 1
        Me.txtWellname.Tag = "txtWellName"
        '
        'Label2
        '
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(10, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(146, 38)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(300, 20)
        Me.txtCompany.TabIndex = 3
        Me.txtCompany.Tag = "txtCompany"
        '
        'Label3
        '
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(10, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Field"
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(146, 64)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(300, 20)
        Me.txtField.TabIndex = 5
        Me.txtField.Tag = "txtField"
        '
        'Label4
        '
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(10, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Province"
        '
        'txtProvince
        '
        Me.txtProvince.Location = New System.Drawing.Point(146, 90)
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(160, 20)
        Me.txtProvince.TabIndex = 7
        Me.txtProvince.Tag = "txtProvince"
        '
        'Label5
        '
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(10, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(146, 116)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(160, 20)
        Me.txtCountry.TabIndex = 9
        Me.txtCountry.Tag = "txtCountry"
        '
        'Label6
        '
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(10, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "UWI"
        '
        'txtUWI
        '
        Me.txtUWI.Location = New System.Drawing.Point(146, 142)
        Me.txtUWI.Name = "txtUWI"
        Me.txtUWI.Size = New System.Drawing.Size(160, 20)
        Me.txtUWI.TabIndex = 11
        Me.txtUWI.Tag = "txtUWI"
        '
        'Label7
        '
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(10, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "License"
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(146, 168)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(160, 20)
        Me.txtLicense.TabIndex = 13
        Me.txtLicense.Tag = "txtLicense"
        '
        'Label8
        '
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(10, 194)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "AFE"
        '
        'txtAFE
        '
        Me.txtAFE.Location = New System.Drawing.Point(146, 194)
        Me.txtAFE.Name = "txtAFE"
        Me.txtAFE.Size = New System.Drawing.Size(160, 20)
        Me.txtAFE.TabIndex = 15
        Me.txtAFE.Tag = "txtAFE"
        '
        'Label9
        '
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(10, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 20)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "CL File No"
        '
        'txtCLFile
        '
        Me.txtCLFile.Location = New System.Drawing.Point(146, 220)
        Me.txtCLFile.Name = "txtCLFile"
        Me.txtCLFile.Size = New System.Drawing.Size(160, 20)
        Me.txtCLFile.TabIndex = 17
        Me.txtCLFile.Tag = "txtCLFileNo"
        '
        'Label10
        '
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(10, 246)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 20)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Well Type"
        '
        'cmbWellType
        '
        Me.cmbWellType.Items.AddRange(New Object() {"Vertical", "Directional", "Horizontal"})
        Me.cmbWellType.Location = New System.Drawing.Point(146, 246)
        Me.cmbWellType.Name = "cmbWellType"
        Me.cmbWellType.Size = New System.Drawing.Size(160, 21)
        Me.cmbWellType.TabIndex = 19
        Me.cmbWellType.Tag = "cmbWellType"
        '
        'Label11
        '
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(10, 272)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 20)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Well Status"
        '
        'cmbWellStatus
        '
        Me.cmbWellStatus.Items.AddRange(New Object() {"Drilling", "Abandoned", "Suspended", "Cased", "Producing"})
        Me.cmbWellStatus.Location = New System.Drawing.Point(146, 272)
        Me.cmbWellStatus.Name = "cmbWellStatus"
        Me.cmbWellStatus.Size = New System.Drawing.Size(160, 21)
        Me.cmbWellStatus.TabIndex = 21
        Me.cmbWellStatus.Tag = "cmbWS"
        '
        'Label12
        '
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.Location = New System.Drawing.Point(10, 298)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 20)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Comments"
        '
        'txtWellComments
        '
        Me.txtWellComments.Multiline = True
        Me.txtWellComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWellComments.Location = New System.Drawing.Point(146, 298)
        Me.txtWellComments.Name = "txtWellComments"
        Me.txtWellComments.Size = New System.Drawing.Size(440, 80)
        Me.txtWellComments.TabIndex = 23
        Me.txtWellComments.Tag = "txtWellComments"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(10, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(300, 18)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Surface"
        '
        'Label14
        '
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.Location = New System.Drawing.Point(10, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 20)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Location Type"
        '
        'cmbLocation
        '
        Me.cmbLocation.Items.AddRange(New Object() {"DLS", "NTS", "Lat/Long", "UTM"})
        Me.cmbLocation.Location = New System.Drawing.Point(146, 34)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(160, 21)
        Me.cmbLocation.TabIndex = 26
        Me.cmbLocation.Tag = "cmbLocation"
        '
        'Label15
        '
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Location = New System.Drawing.Point(10, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(130, 20)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Surface Location"
        '
        'txtSurfaceLocation
        '
        Me.txtSurfaceLocation.Location = New System.Drawing.Point(146, 60)
        Me.txtSurfaceLocation.Name = "txtSurfaceLocation"
        Me.txtSurfaceLocation.Size = New System.Drawing.Size(300, 20)
        Me.txtSurfaceLocation.TabIndex = 28
        Me.txtSurfaceLocation.Tag = "txtLocation"
        '
        'lblLocationHints
        '
        Me.lblLocationHints.Location = New System.Drawing.Point(146, 86)
        Me.lblLocationHints.Name = "lblLocationHints"
        Me.lblLocationHints.Size = New System.Drawing.Size(440, 18)
        Me.lblLocationHints.TabIndex = 29
        Me.lblLocationHints.Text = "Legal location as printed, or latitude and longitude below"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(146, 108)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 16)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Degrees"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(220, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 16)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Minutes"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(294, 108)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(66, 16)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Seconds"
        '
        'Label19
        '
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.Location = New System.Drawing.Point(10, 126)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(130, 20)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Latitude"
        '
        'UsrRegexControl1
        '
        Me.UsrRegexControl1.RegExType = WeltaLia.usrRegexControl.ExpressionType.Latitude
        Me.UsrRegexControl1.Location = New System.Drawing.Point(146, 126)
        Me.UsrRegexControl1.Name = "UsrRegexControl1"
        Me.UsrRegexControl1.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl1.TabIndex = 34
        Me.UsrRegexControl1.Tag = "txtLatDeg"
        '
        'UsrRegexControl3
        '
        Me.UsrRegexControl3.RegExType = WeltaLia.usrRegexControl.ExpressionType.Minutes
        Me.UsrRegexControl3.Location = New System.Drawing.Point(220, 126)
        Me.UsrRegexControl3.Name = "UsrRegexControl3"
        Me.UsrRegexControl3.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl3.TabIndex = 35
        Me.UsrRegexControl3.Tag = "txtLatMin"
        '
        'UsrRegexControl5
        '
        Me.UsrRegexControl5.RegExType = WeltaLia.usrRegexControl.ExpressionType.Seconds
        Me.UsrRegexControl5.Location = New System.Drawing.Point(294, 126)
        Me.UsrRegexControl5.Name = "UsrRegexControl5"
        Me.UsrRegexControl5.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl5.TabIndex = 36
        Me.UsrRegexControl5.Tag = "txtLatSec"
        '
        'Label20
        '
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Location = New System.Drawing.Point(10, 154)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(130, 20)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "Longitude"
        '
        'UsrRegexControl6
        '
        Me.UsrRegexControl6.RegExType = WeltaLia.usrRegexControl.ExpressionType.Longitude
        Me.UsrRegexControl6.Location = New System.Drawing.Point(146, 154)
        Me.UsrRegexControl6.Name = "UsrRegexControl6"
        Me.UsrRegexControl6.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl6.TabIndex = 38
        Me.UsrRegexControl6.Tag = "txtLongDeg"
        '
        'UsrRegexControl7
        '
        Me.UsrRegexControl7.RegExType = WeltaLia.usrRegexControl.ExpressionType.Minutes
        Me.UsrRegexControl7.Location = New System.Drawing.Point(220, 154)
        Me.UsrRegexControl7.Name = "UsrRegexControl7"
        Me.UsrRegexControl7.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl7.TabIndex = 39
        Me.UsrRegexControl7.Tag = "txtLongMin"
        '
        'UsrRegexControl8
        '
        Me.UsrRegexControl8.RegExType = WeltaLia.usrRegexControl.ExpressionType.Seconds
        Me.UsrRegexControl8.Location = New System.Drawing.Point(294, 154)
        Me.UsrRegexControl8.Name = "UsrRegexControl8"
        Me.UsrRegexControl8.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl8.TabIndex = 40
        Me.UsrRegexControl8.Tag = "txtLongSec"
        '
        'Label21
        '
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label21.Location = New System.Drawing.Point(10, 182)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(130, 20)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Well Coordinates"
        '
        'txtWC1
        '
        Me.txtWC1.Location = New System.Drawing.Point(146, 182)
        Me.txtWC1.Name = "txtWC1"
        Me.txtWC1.Size = New System.Drawing.Size(200, 20)
        Me.txtWC1.TabIndex = 42
        Me.txtWC1.Tag = "txtWC1"
        '
        'txtWC2
        '
        Me.txtWC2.Location = New System.Drawing.Point(352, 182)
        Me.txtWC2.Name = "txtWC2"
        Me.txtWC2.Size = New System.Drawing.Size(200, 20)
        Me.txtWC2.TabIndex = 43
        Me.txtWC2.Tag = "txtWC2"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(10, 214)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(300, 18)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Bottom Hole"
        '
        'Label23
        '
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label23.Location = New System.Drawing.Point(10, 236)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(130, 20)
        Me.Label23.TabIndex = 45
        Me.Label23.Text = "Bottom Hole Location"
        '
        'txtBottomLocation
        '
        Me.txtBottomLocation.Location = New System.Drawing.Point(146, 236)
        Me.txtBottomLocation.Name = "txtBottomLocation"
        Me.txtBottomLocation.Size = New System.Drawing.Size(300, 20)
        Me.txtBottomLocation.TabIndex = 46
        Me.txtBottomLocation.Tag = "txtBottomHoleLocation"
        '
        'lblBottomHoleHints
        '
        Me.lblBottomHoleHints.Location = New System.Drawing.Point(146, 262)
        Me.lblBottomHoleHints.Name = "lblBottomHoleHints"
        Me.lblBottomHoleHints.Size = New System.Drawing.Size(440, 18)
        Me.lblBottomHoleHints.TabIndex = 47
        Me.lblBottomHoleHints.Text = "Bottom hole location and its coordinates"
        '
        'Label24
        '
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.Location = New System.Drawing.Point(10, 284)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(130, 20)
        Me.Label24.TabIndex = 48
        Me.Label24.Text = "Bottom Coordinates"
        '
        'txtBC1
        '
        Me.txtBC1.Location = New System.Drawing.Point(146, 284)
        Me.txtBC1.Name = "txtBC1"
        Me.txtBC1.Size = New System.Drawing.Size(200, 20)
        Me.txtBC1.TabIndex = 49
        Me.txtBC1.Tag = "txtBC1"
        '
        'txtBC2
        '
        Me.txtBC2.Location = New System.Drawing.Point(352, 284)
        Me.txtBC2.Name = "txtBC2"
        Me.txtBC2.Size = New System.Drawing.Size(200, 20)
        Me.txtBC2.TabIndex = 50
        Me.txtBC2.Tag = "txtBC2"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(10, 12)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(300, 18)
        Me.Label25.TabIndex = 51
        Me.Label25.Text = "Elevations"
        '
        'Label27
        '
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.Location = New System.Drawing.Point(10, 34)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(130, 20)
        Me.Label27.TabIndex = 52
        Me.Label27.Text = "KB"
        '
        'UsrRegexControl15
        '
        Me.UsrRegexControl15.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl15.Location = New System.Drawing.Point(146, 34)
        Me.UsrRegexControl15.Name = "UsrRegexControl15"
        Me.UsrRegexControl15.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl15.TabIndex = 53
        Me.UsrRegexControl15.Tag = "txtKB"
        '
        'Label28
        '
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label28.Location = New System.Drawing.Point(10, 62)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(130, 20)
        Me.Label28.TabIndex = 54
        Me.Label28.Text = "KB to Casing Flange"
        '
        'UsrRegexControl16
        '
        Me.UsrRegexControl16.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl16.Location = New System.Drawing.Point(146, 62)
        Me.UsrRegexControl16.Name = "UsrRegexControl16"
        Me.UsrRegexControl16.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl16.TabIndex = 55
        Me.UsrRegexControl16.Tag = "txtKBCSG"
        '
        'Label29
        '
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label29.Location = New System.Drawing.Point(10, 90)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(130, 20)
        Me.Label29.TabIndex = 56
        Me.Label29.Text = "Ground Level"
        '
        'UsrRegexControl17
        '
        Me.UsrRegexControl17.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl17.Location = New System.Drawing.Point(146, 90)
        Me.UsrRegexControl17.Name = "UsrRegexControl17"
        Me.UsrRegexControl17.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl17.TabIndex = 57
        Me.UsrRegexControl17.Tag = "txtGL"
        '
        'Label30
        '
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label30.Location = New System.Drawing.Point(10, 118)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(130, 20)
        Me.Label30.TabIndex = 58
        Me.Label30.Text = "Rotary Table"
        '
        'UsrRegexControl18
        '
        Me.UsrRegexControl18.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl18.Location = New System.Drawing.Point(146, 118)
        Me.UsrRegexControl18.Name = "UsrRegexControl18"
        Me.UsrRegexControl18.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl18.TabIndex = 59
        Me.UsrRegexControl18.Tag = "txtRT"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(10, 156)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(300, 18)
        Me.Label31.TabIndex = 60
        Me.Label31.Text = "Depths"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(146, 178)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(66, 16)
        Me.Label32.TabIndex = 61
        Me.Label32.Text = "MD"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(220, 178)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(66, 16)
        Me.Label33.TabIndex = 62
        Me.Label33.Text = "TVD"
        '
        'Label34
        '
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label34.Location = New System.Drawing.Point(10, 196)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(130, 20)
        Me.Label34.TabIndex = 63
        Me.Label34.Text = "Top of Data"
        '
        'UsrRegexControl19
        '
        Me.UsrRegexControl19.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl19.Location = New System.Drawing.Point(146, 196)
        Me.UsrRegexControl19.Name = "UsrRegexControl19"
        Me.UsrRegexControl19.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl19.TabIndex = 64
        Me.UsrRegexControl19.Tag = "txtTOD_MD"
        '
        'UsrRegexControl20
        '
        Me.UsrRegexControl20.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl20.Location = New System.Drawing.Point(220, 196)
        Me.UsrRegexControl20.Name = "UsrRegexControl20"
        Me.UsrRegexControl20.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl20.TabIndex = 65
        Me.UsrRegexControl20.Tag = "txtTOD_TVD"
        '
        'Label35
        '
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label35.Location = New System.Drawing.Point(10, 224)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(130, 20)
        Me.Label35.TabIndex = 66
        Me.Label35.Text = "Top of Samples"
        '
        'UsrRegexControl21
        '
        Me.UsrRegexControl21.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl21.Location = New System.Drawing.Point(146, 224)
        Me.UsrRegexControl21.Name = "UsrRegexControl21"
        Me.UsrRegexControl21.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl21.TabIndex = 67
        Me.UsrRegexControl21.Tag = "txtTOS_MD"
        '
        'UsrRegexControl22
        '
        Me.UsrRegexControl22.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl22.Location = New System.Drawing.Point(220, 224)
        Me.UsrRegexControl22.Name = "UsrRegexControl22"
        Me.UsrRegexControl22.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl22.TabIndex = 68
        Me.UsrRegexControl22.Tag = "txtTOS_TVD"
        '
        'Label36
        '
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label36.Location = New System.Drawing.Point(10, 252)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(130, 20)
        Me.Label36.TabIndex = 69
        Me.Label36.Text = "Total Depth Samples"
        '
        'UsrRegexControl23
        '
        Me.UsrRegexControl23.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl23.Location = New System.Drawing.Point(146, 252)
        Me.UsrRegexControl23.Name = "UsrRegexControl23"
        Me.UsrRegexControl23.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl23.TabIndex = 70
        Me.UsrRegexControl23.Tag = "txtTDMD1"
        '
        'UsrRegexControl24
        '
        Me.UsrRegexControl24.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl24.Location = New System.Drawing.Point(220, 252)
        Me.UsrRegexControl24.Name = "UsrRegexControl24"
        Me.UsrRegexControl24.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl24.TabIndex = 71
        Me.UsrRegexControl24.Tag = "txtTDTVD1"
        '
        'Label37
        '
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label37.Location = New System.Drawing.Point(10, 280)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(130, 20)
        Me.Label37.TabIndex = 72
        Me.Label37.Text = "Total Depth Logs"
        '
        'UsrRegexControl25
        '
        Me.UsrRegexControl25.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl25.Location = New System.Drawing.Point(146, 280)
        Me.UsrRegexControl25.Name = "UsrRegexControl25"
        Me.UsrRegexControl25.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl25.TabIndex = 73
        Me.UsrRegexControl25.Tag = "txtTDMD2"
        '
        'UsrRegexControl26
        '
        Me.UsrRegexControl26.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl26.Location = New System.Drawing.Point(220, 280)
        Me.UsrRegexControl26.Name = "UsrRegexControl26"
        Me.UsrRegexControl26.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl26.TabIndex = 74
        Me.UsrRegexControl26.Tag = "txtTDTVD2"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(146, 12)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(66, 16)
        Me.Label38.TabIndex = 75
        Me.Label38.Text = "Formation"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(352, 12)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(66, 16)
        Me.Label39.TabIndex = 76
        Me.Label39.Text = "Age"
        '
        'Label40
        '
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label40.Location = New System.Drawing.Point(10, 30)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(130, 20)
        Me.Label40.TabIndex = 77
        Me.Label40.Text = "Bottom Formation"
        '
        'txtBottomFormation
        '
        Me.txtBottomFormation.Location = New System.Drawing.Point(146, 30)
        Me.txtBottomFormation.Name = "txtBottomFormation"
        Me.txtBottomFormation.Size = New System.Drawing.Size(200, 20)
        Me.txtBottomFormation.TabIndex = 78
        Me.txtBottomFormation.Tag = "txtBF"
        '
        'cmbAge1
        '
        Me.cmbAge1.Items.AddRange(New Object() {"Quaternary", "Tertiary", "Cretaceous", "Jurassic", "Triassic", "Permian", "Pennsylvanian", "Mississippian", "Devonian", "Silurian", "Ordovician", "Cambrian", "Precambrian"})
        Me.cmbAge1.Location = New System.Drawing.Point(352, 30)
        Me.cmbAge1.Name = "cmbAge1"
        Me.cmbAge1.Size = New System.Drawing.Size(140, 21)
        Me.cmbAge1.TabIndex = 79
        Me.cmbAge1.Tag = "cmbAge1"
        '
        'Label41
        '
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label41.Location = New System.Drawing.Point(10, 56)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(130, 20)
        Me.Label41.TabIndex = 80
        Me.Label41.Text = "Producing Formation 1"
        '
        'txtProdForm1
        '
        Me.txtProdForm1.Location = New System.Drawing.Point(146, 56)
        Me.txtProdForm1.Name = "txtProdForm1"
        Me.txtProdForm1.Size = New System.Drawing.Size(200, 20)
        Me.txtProdForm1.TabIndex = 81
        Me.txtProdForm1.Tag = "txtPD1"
        '
        'cmbAge2
        '
        Me.cmbAge2.Items.AddRange(New Object() {"Quaternary", "Tertiary", "Cretaceous", "Jurassic", "Triassic", "Permian", "Pennsylvanian", "Mississippian", "Devonian", "Silurian", "Ordovician", "Cambrian", "Precambrian"})
        Me.cmbAge2.Location = New System.Drawing.Point(352, 56)
        Me.cmbAge2.Name = "cmbAge2"
        Me.cmbAge2.Size = New System.Drawing.Size(140, 21)
        Me.cmbAge2.TabIndex = 82
        Me.cmbAge2.Tag = "cmbAge2"
        '
        'Label42
        '
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label42.Location = New System.Drawing.Point(10, 82)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(130, 20)
        Me.Label42.TabIndex = 83
        Me.Label42.Text = "Producing Formation 2"
        '
        'txtProdForm2
        '
        Me.txtProdForm2.Location = New System.Drawing.Point(146, 82)
        Me.txtProdForm2.Name = "txtProdForm2"
        Me.txtProdForm2.Size = New System.Drawing.Size(200, 20)
        Me.txtProdForm2.TabIndex = 84
        Me.txtProdForm2.Tag = "txtPD2"
        '
        'cmbAge3
        '
        Me.cmbAge3.Items.AddRange(New Object() {"Quaternary", "Tertiary", "Cretaceous", "Jurassic", "Triassic", "Permian", "Pennsylvanian", "Mississippian", "Devonian", "Silurian", "Ordovician", "Cambrian", "Precambrian"})
        Me.cmbAge3.Location = New System.Drawing.Point(352, 82)
        Me.cmbAge3.Name = "cmbAge3"
        Me.cmbAge3.Size = New System.Drawing.Size(140, 21)
        Me.cmbAge3.TabIndex = 85
        Me.cmbAge3.Tag = "cmbAge3"
        '
        'Label43
        '
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label43.Location = New System.Drawing.Point(10, 108)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(130, 20)
        Me.Label43.TabIndex = 86
        Me.Label43.Text = "Producing Formation 3"
        '
        'txtProdForm3
        '
        Me.txtProdForm3.Location = New System.Drawing.Point(146, 108)
        Me.txtProdForm3.Name = "txtProdForm3"
        Me.txtProdForm3.Size = New System.Drawing.Size(200, 20)
        Me.txtProdForm3.TabIndex = 87
        Me.txtProdForm3.Tag = "txtPD3"
        '
        'cmbAge4
        '
        Me.cmbAge4.Items.AddRange(New Object() {"Quaternary", "Tertiary", "Cretaceous", "Jurassic", "Triassic", "Permian", "Pennsylvanian", "Mississippian", "Devonian", "Silurian", "Ordovician", "Cambrian", "Precambrian"})
        Me.cmbAge4.Location = New System.Drawing.Point(352, 108)
        Me.cmbAge4.Name = "cmbAge4"
        Me.cmbAge4.Size = New System.Drawing.Size(140, 21)
        Me.cmbAge4.TabIndex = 88
        Me.cmbAge4.Tag = "cmbAge4"
        '
        'Label44
        '
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label44.Location = New System.Drawing.Point(10, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(130, 20)
        Me.Label44.TabIndex = 89
        Me.Label44.Text = "Spud Date"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(146, 12)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1.TabIndex = 90
        Me.DateTimePicker1.Tag = "dtpSpudDate1"
        '
        'Label45
        '
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label45.Location = New System.Drawing.Point(10, 38)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(130, 20)
        Me.Label45.TabIndex = 91
        Me.Label45.Text = "Spud Time"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Location = New System.Drawing.Point(146, 38)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker2.TabIndex = 92
        Me.DateTimePicker2.Tag = "dtpSpudTime1"
        '
        'Label46
        '
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label46.Location = New System.Drawing.Point(10, 64)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(130, 20)
        Me.Label46.TabIndex = 93
        Me.Label46.Text = "TD Date"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Location = New System.Drawing.Point(146, 64)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker3.TabIndex = 94
        Me.DateTimePicker3.Tag = "dtpTDDate1"
        '
        'Label47
        '
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label47.Location = New System.Drawing.Point(10, 90)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(130, 20)
        Me.Label47.TabIndex = 95
        Me.Label47.Text = "TD Time"
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker4.ShowUpDown = True
        Me.DateTimePicker4.Location = New System.Drawing.Point(146, 90)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker4.TabIndex = 96
        Me.DateTimePicker4.Tag = "dtpTDTime1"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label60.Location = New System.Drawing.Point(10, 12)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(300, 18)
        Me.Label60.TabIndex = 97
        Me.Label60.Text = "Sample Data"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(86, 34)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(66, 16)
        Me.Label61.TabIndex = 98
        Me.Label61.Text = "From"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(160, 34)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(66, 16)
        Me.Label62.TabIndex = 99
        Me.Label62.Text = "To"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(234, 34)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(66, 16)
        Me.Label63.TabIndex = 100
        Me.Label63.Text = "Every"
        '
        'Label64
        '
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label64.Location = New System.Drawing.Point(10, 52)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(70, 20)
        Me.Label64.TabIndex = 101
        Me.Label64.Text = "Interval 1"
        '
        'UsrRegexControl27
        '
        Me.UsrRegexControl27.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl27.Location = New System.Drawing.Point(86, 52)
        Me.UsrRegexControl27.Name = "UsrRegexControl27"
        Me.UsrRegexControl27.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl27.TabIndex = 102
        Me.UsrRegexControl27.Tag = "txtDataFrom1"
        '
        'UsrRegexControl28
        '
        Me.UsrRegexControl28.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl28.Location = New System.Drawing.Point(160, 52)
        Me.UsrRegexControl28.Name = "UsrRegexControl28"
        Me.UsrRegexControl28.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl28.TabIndex = 103
        Me.UsrRegexControl28.Tag = "txtDataTo1"
        '
        'UsrRegexControl29
        '
        Me.UsrRegexControl29.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl29.Location = New System.Drawing.Point(234, 52)
        Me.UsrRegexControl29.Name = "UsrRegexControl29"
        Me.UsrRegexControl29.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl29.TabIndex = 104
        Me.UsrRegexControl29.Tag = "txtDataInterval1"
        '
        'Label65
        '
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label65.Location = New System.Drawing.Point(10, 80)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(70, 20)
        Me.Label65.TabIndex = 105
        Me.Label65.Text = "Interval 2"
        '
        'UsrRegexControl30
        '
        Me.UsrRegexControl30.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl30.Location = New System.Drawing.Point(86, 80)
        Me.UsrRegexControl30.Name = "UsrRegexControl30"
        Me.UsrRegexControl30.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl30.TabIndex = 106
        Me.UsrRegexControl30.Tag = "txtDataFrom2"
        '
        'UsrRegexControl31
        '
        Me.UsrRegexControl31.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl31.Location = New System.Drawing.Point(160, 80)
        Me.UsrRegexControl31.Name = "UsrRegexControl31"
        Me.UsrRegexControl31.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl31.TabIndex = 107
        Me.UsrRegexControl31.Tag = "txtDataTo2"
        '
        'UsrRegexControl32
        '
        Me.UsrRegexControl32.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl32.Location = New System.Drawing.Point(234, 80)
        Me.UsrRegexControl32.Name = "UsrRegexControl32"
        Me.UsrRegexControl32.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl32.TabIndex = 108
        Me.UsrRegexControl32.Tag = "txtDataInterval2"
        '
        'Label66
        '
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label66.Location = New System.Drawing.Point(10, 108)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(70, 20)
        Me.Label66.TabIndex = 109
        Me.Label66.Text = "Interval 3"
        '
        'UsrRegexControl33
        '
        Me.UsrRegexControl33.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl33.Location = New System.Drawing.Point(86, 108)
        Me.UsrRegexControl33.Name = "UsrRegexControl33"
        Me.UsrRegexControl33.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl33.TabIndex = 110
        Me.UsrRegexControl33.Tag = "txtDataFrom3"
        '
        'UsrRegexControl34
        '
        Me.UsrRegexControl34.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl34.Location = New System.Drawing.Point(160, 108)
        Me.UsrRegexControl34.Name = "UsrRegexControl34"
        Me.UsrRegexControl34.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl34.TabIndex = 111
        Me.UsrRegexControl34.Tag = "txtDataTo3"
        '
        'UsrRegexControl35
        '
        Me.UsrRegexControl35.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl35.Location = New System.Drawing.Point(234, 108)
        Me.UsrRegexControl35.Name = "UsrRegexControl35"
        Me.UsrRegexControl35.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl35.TabIndex = 112
        Me.UsrRegexControl35.Tag = "txtDataInterval3"
        '
        'Label67
        '
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label67.Location = New System.Drawing.Point(10, 136)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(70, 20)
        Me.Label67.TabIndex = 113
        Me.Label67.Text = "Interval 4"
        '
        'UsrRegexControl36
        '
        Me.UsrRegexControl36.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl36.Location = New System.Drawing.Point(86, 136)
        Me.UsrRegexControl36.Name = "UsrRegexControl36"
        Me.UsrRegexControl36.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl36.TabIndex = 114
        Me.UsrRegexControl36.Tag = "txtDataFrom4"
        '
        'UsrRegexControl37
        '
        Me.UsrRegexControl37.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl37.Location = New System.Drawing.Point(160, 136)
        Me.UsrRegexControl37.Name = "UsrRegexControl37"
        Me.UsrRegexControl37.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl37.TabIndex = 115
        Me.UsrRegexControl37.Tag = "txtDataTo4"
        '
        'UsrRegexControl38
        '
        Me.UsrRegexControl38.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl38.Location = New System.Drawing.Point(234, 136)
        Me.UsrRegexControl38.Name = "UsrRegexControl38"
        Me.UsrRegexControl38.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl38.TabIndex = 116
        Me.UsrRegexControl38.Tag = "txtDataInterval4"
        '
        'Label68
        '
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label68.Location = New System.Drawing.Point(10, 164)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(70, 20)
        Me.Label68.TabIndex = 117
        Me.Label68.Text = "Interval 5"
        '
        'UsrRegexControl39
        '
        Me.UsrRegexControl39.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl39.Location = New System.Drawing.Point(86, 164)
        Me.UsrRegexControl39.Name = "UsrRegexControl39"
        Me.UsrRegexControl39.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl39.TabIndex = 118
        Me.UsrRegexControl39.Tag = "txtDataFrom5"
        '
        'UsrRegexControl40
        '
        Me.UsrRegexControl40.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl40.Location = New System.Drawing.Point(160, 164)
        Me.UsrRegexControl40.Name = "UsrRegexControl40"
        Me.UsrRegexControl40.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl40.TabIndex = 119
        Me.UsrRegexControl40.Tag = "txtDataTo5"
        '
        'UsrRegexControl41
        '
        Me.UsrRegexControl41.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl41.Location = New System.Drawing.Point(234, 164)
        Me.UsrRegexControl41.Name = "UsrRegexControl41"
        Me.UsrRegexControl41.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl41.TabIndex = 120
        Me.UsrRegexControl41.Tag = "txtDataInterval5"
        '
        'Label69
        '
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label69.Location = New System.Drawing.Point(10, 192)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(70, 20)
        Me.Label69.TabIndex = 121
        Me.Label69.Text = "Interval 6"
        '
        'UsrRegexControl42
        '
        Me.UsrRegexControl42.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl42.Location = New System.Drawing.Point(86, 192)
        Me.UsrRegexControl42.Name = "UsrRegexControl42"
        Me.UsrRegexControl42.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl42.TabIndex = 122
        Me.UsrRegexControl42.Tag = "txtDataFrom6"
        '
        'UsrRegexControl43
        '
        Me.UsrRegexControl43.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl43.Location = New System.Drawing.Point(160, 192)
        Me.UsrRegexControl43.Name = "UsrRegexControl43"
        Me.UsrRegexControl43.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl43.TabIndex = 123
        Me.UsrRegexControl43.Tag = "txtDataTo6"
        '
        'UsrRegexControl44
        '
        Me.UsrRegexControl44.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl44.Location = New System.Drawing.Point(234, 192)
        Me.UsrRegexControl44.Name = "UsrRegexControl44"
        Me.UsrRegexControl44.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl44.TabIndex = 124
        Me.UsrRegexControl44.Tag = "txtDataInterval6"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label70.Location = New System.Drawing.Point(10, 230)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(300, 18)
        Me.Label70.TabIndex = 125
        Me.Label70.Text = "Gas Data"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(86, 252)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(66, 16)
        Me.Label71.TabIndex = 126
        Me.Label71.Text = "From"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(160, 252)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(66, 16)
        Me.Label72.TabIndex = 127
        Me.Label72.Text = "To"
        '
        'Label73
        '
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label73.Location = New System.Drawing.Point(10, 270)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(70, 20)
        Me.Label73.TabIndex = 128
        Me.Label73.Text = "Gas 1"
        '
        'UsrRegexControl45
        '
        Me.UsrRegexControl45.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl45.Location = New System.Drawing.Point(86, 270)
        Me.UsrRegexControl45.Name = "UsrRegexControl45"
        Me.UsrRegexControl45.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl45.TabIndex = 129
        Me.UsrRegexControl45.Tag = "txtGasFrom1"
        '
        'UsrRegexControl46
        '
        Me.UsrRegexControl46.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl46.Location = New System.Drawing.Point(160, 270)
        Me.UsrRegexControl46.Name = "UsrRegexControl46"
        Me.UsrRegexControl46.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl46.TabIndex = 130
        Me.UsrRegexControl46.Tag = "txtGasTo1"
        '
        'Label74
        '
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label74.Location = New System.Drawing.Point(10, 298)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(70, 20)
        Me.Label74.TabIndex = 131
        Me.Label74.Text = "Gas 2"
        '
        'UsrRegexControl47
        '
        Me.UsrRegexControl47.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl47.Location = New System.Drawing.Point(86, 298)
        Me.UsrRegexControl47.Name = "UsrRegexControl47"
        Me.UsrRegexControl47.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl47.TabIndex = 132
        Me.UsrRegexControl47.Tag = "txtGasFrom2"
        '
        'UsrRegexControl48
        '
        Me.UsrRegexControl48.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl48.Location = New System.Drawing.Point(160, 298)
        Me.UsrRegexControl48.Name = "UsrRegexControl48"
        Me.UsrRegexControl48.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl48.TabIndex = 133
        Me.UsrRegexControl48.Tag = "txtGasTo2"
        '
        'Label75
        '
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label75.Location = New System.Drawing.Point(10, 326)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(70, 20)
        Me.Label75.TabIndex = 134
        Me.Label75.Text = "Gas 3"
        '
        'UsrRegexControl49
        '
        Me.UsrRegexControl49.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl49.Location = New System.Drawing.Point(86, 326)
        Me.UsrRegexControl49.Name = "UsrRegexControl49"
        Me.UsrRegexControl49.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl49.TabIndex = 135
        Me.UsrRegexControl49.Tag = "txtGasFrom3"
        '
        'UsrRegexControl50
        '
        Me.UsrRegexControl50.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl50.Location = New System.Drawing.Point(160, 326)
        Me.UsrRegexControl50.Name = "UsrRegexControl50"
        Me.UsrRegexControl50.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl50.TabIndex = 136
        Me.UsrRegexControl50.Tag = "txtGasTo3"
        '
        'Label76
        '
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label76.Location = New System.Drawing.Point(10, 354)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(70, 20)
        Me.Label76.TabIndex = 137
        Me.Label76.Text = "Gas 4"
        '
        'UsrRegexControl51
        '
        Me.UsrRegexControl51.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl51.Location = New System.Drawing.Point(86, 354)
        Me.UsrRegexControl51.Name = "UsrRegexControl51"
        Me.UsrRegexControl51.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl51.TabIndex = 138
        Me.UsrRegexControl51.Tag = "txtGasFrom4"
        '
        'UsrRegexControl52
        '
        Me.UsrRegexControl52.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl52.Location = New System.Drawing.Point(160, 354)
        Me.UsrRegexControl52.Name = "UsrRegexControl52"
        Me.UsrRegexControl52.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl52.TabIndex = 139
        Me.UsrRegexControl52.Tag = "txtGasTo4"
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label77.Location = New System.Drawing.Point(330, 12)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(300, 18)
        Me.Label77.TabIndex = 140
        Me.Label77.Text = "Sample Quality"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(406, 34)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(66, 16)
        Me.Label78.TabIndex = 141
        Me.Label78.Text = "From"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(480, 34)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(66, 16)
        Me.Label79.TabIndex = 142
        Me.Label79.Text = "To"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(554, 34)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(66, 16)
        Me.Label80.TabIndex = 143
        Me.Label80.Text = "Quality"
        '
        'Label81
        '
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label81.Location = New System.Drawing.Point(330, 52)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(70, 20)
        Me.Label81.TabIndex = 144
        Me.Label81.Text = "Quality 1"
        '
        'UsrRegexControl53
        '
        Me.UsrRegexControl53.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl53.Location = New System.Drawing.Point(406, 52)
        Me.UsrRegexControl53.Name = "UsrRegexControl53"
        Me.UsrRegexControl53.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl53.TabIndex = 145
        Me.UsrRegexControl53.Tag = "txtSQFrom1"
        '
        'UsrRegexControl54
        '
        Me.UsrRegexControl54.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl54.Location = New System.Drawing.Point(480, 52)
        Me.UsrRegexControl54.Name = "UsrRegexControl54"
        Me.UsrRegexControl54.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl54.TabIndex = 146
        Me.UsrRegexControl54.Tag = "txtSQTo1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(554, 52)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(140, 20)
        Me.TextBox1.TabIndex = 147
        Me.TextBox1.Tag = "txtSQ1"
        '
        'Label82
        '
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label82.Location = New System.Drawing.Point(330, 80)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(70, 20)
        Me.Label82.TabIndex = 148
        Me.Label82.Text = "Quality 2"
        '
        'UsrRegexControl55
        '
        Me.UsrRegexControl55.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl55.Location = New System.Drawing.Point(406, 80)
        Me.UsrRegexControl55.Name = "UsrRegexControl55"
        Me.UsrRegexControl55.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl55.TabIndex = 149
        Me.UsrRegexControl55.Tag = "txtSQFrom2"
        '
        'UsrRegexControl56
        '
        Me.UsrRegexControl56.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl56.Location = New System.Drawing.Point(480, 80)
        Me.UsrRegexControl56.Name = "UsrRegexControl56"
        Me.UsrRegexControl56.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl56.TabIndex = 150
        Me.UsrRegexControl56.Tag = "txtSQTo2"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(554, 80)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(140, 20)
        Me.TextBox2.TabIndex = 151
        Me.TextBox2.Tag = "txtSQ2"
        '
        'Label83
        '
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label83.Location = New System.Drawing.Point(330, 108)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(70, 20)
        Me.Label83.TabIndex = 152
        Me.Label83.Text = "Quality 3"
        '
        'UsrRegexControl57
        '
        Me.UsrRegexControl57.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl57.Location = New System.Drawing.Point(406, 108)
        Me.UsrRegexControl57.Name = "UsrRegexControl57"
        Me.UsrRegexControl57.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl57.TabIndex = 153
        Me.UsrRegexControl57.Tag = "txtSQFrom3"
        '
        'UsrRegexControl58
        '
        Me.UsrRegexControl58.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl58.Location = New System.Drawing.Point(480, 108)
        Me.UsrRegexControl58.Name = "UsrRegexControl58"
        Me.UsrRegexControl58.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl58.TabIndex = 154
        Me.UsrRegexControl58.Tag = "txtSQTo3"
        '
        'txtSQ3
        '
        Me.txtSQ3.Location = New System.Drawing.Point(554, 108)
        Me.txtSQ3.Name = "txtSQ3"
        Me.txtSQ3.Size = New System.Drawing.Size(140, 20)
        Me.txtSQ3.TabIndex = 155
        Me.txtSQ3.Tag = "txtSQ3"
        '
        'Label84
        '
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label84.Location = New System.Drawing.Point(330, 136)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(70, 20)
        Me.Label84.TabIndex = 156
        Me.Label84.Text = "Quality 4"
        '
        'UsrRegexControl59
        '
        Me.UsrRegexControl59.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl59.Location = New System.Drawing.Point(406, 136)
        Me.UsrRegexControl59.Name = "UsrRegexControl59"
        Me.UsrRegexControl59.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl59.TabIndex = 157
        Me.UsrRegexControl59.Tag = "txtSQFrom4"
        '
        'UsrRegexControl60
        '
        Me.UsrRegexControl60.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl60.Location = New System.Drawing.Point(480, 136)
        Me.UsrRegexControl60.Name = "UsrRegexControl60"
        Me.UsrRegexControl60.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl60.TabIndex = 158
        Me.UsrRegexControl60.Tag = "txtSQTo4"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(554, 136)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(140, 20)
        Me.TextBox3.TabIndex = 159
        Me.TextBox3.Tag = "txtSQ4"
        '
        'Label85
        '
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label85.Location = New System.Drawing.Point(10, 12)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(130, 20)
        Me.Label85.TabIndex = 160
        Me.Label85.Text = "Consulting Firm"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(146, 12)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(300, 20)
        Me.TextBox21.TabIndex = 161
        Me.TextBox21.Tag = "txtConsultingFirm"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(146, 38)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(66, 16)
        Me.Label86.TabIndex = 162
        Me.Label86.Text = "From"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(262, 38)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(66, 16)
        Me.Label87.TabIndex = 163
        Me.Label87.Text = "To"
        '
        'Label88
        '
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label88.Location = New System.Drawing.Point(10, 56)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(130, 20)
        Me.Label88.TabIndex = 164
        Me.Label88.Text = "Service 1"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker5.Location = New System.Drawing.Point(146, 56)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker5.TabIndex = 165
        Me.DateTimePicker5.Tag = "dtServiceFrom1"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker6.Location = New System.Drawing.Point(262, 56)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker6.TabIndex = 166
        Me.DateTimePicker6.Tag = "dtServiceTo1"
        '
        'Label89
        '
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label89.Location = New System.Drawing.Point(10, 82)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(130, 20)
        Me.Label89.TabIndex = 167
        Me.Label89.Text = "Service 2"
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker7.Location = New System.Drawing.Point(146, 82)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker7.TabIndex = 168
        Me.DateTimePicker7.Tag = "dtServiceFrom2"
        '
        'DateTimePicker8
        '
        Me.DateTimePicker8.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker8.Location = New System.Drawing.Point(262, 82)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker8.TabIndex = 169
        Me.DateTimePicker8.Tag = "dtServiceTo2"
        '
        'Label90
        '
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label90.Location = New System.Drawing.Point(10, 118)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(300, 18)
        Me.Label90.TabIndex = 170
        Me.Label90.Text = "Personnel"
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(146, 140)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(66, 16)
        Me.Label91.TabIndex = 171
        Me.Label91.Text = "Name"
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(352, 140)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(66, 16)
        Me.Label92.TabIndex = 172
        Me.Label92.Text = "From"
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(426, 140)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(66, 16)
        Me.Label93.TabIndex = 173
        Me.Label93.Text = "To"
        '
        'Label94
        '
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label94.Location = New System.Drawing.Point(10, 158)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(130, 20)
        Me.Label94.TabIndex = 174
        Me.Label94.Text = "Personnel 1"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(146, 158)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(200, 20)
        Me.TextBox22.TabIndex = 175
        Me.TextBox22.Tag = "txtPersonnel1"
        '
        'UsrRegexControl61
        '
        Me.UsrRegexControl61.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl61.Location = New System.Drawing.Point(352, 158)
        Me.UsrRegexControl61.Name = "UsrRegexControl61"
        Me.UsrRegexControl61.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl61.TabIndex = 176
        Me.UsrRegexControl61.Tag = "txtPersonnelFrom1"
        '
        'UsrRegexControl62
        '
        Me.UsrRegexControl62.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl62.Location = New System.Drawing.Point(426, 158)
        Me.UsrRegexControl62.Name = "UsrRegexControl62"
        Me.UsrRegexControl62.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl62.TabIndex = 177
        Me.UsrRegexControl62.Tag = "txtPersonnelTo1"
        '
        'Label95
        '
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label95.Location = New System.Drawing.Point(10, 186)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(130, 20)
        Me.Label95.TabIndex = 178
        Me.Label95.Text = "Personnel 2"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(146, 186)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(200, 20)
        Me.TextBox23.TabIndex = 179
        Me.TextBox23.Tag = "txtPersonnel2"
        '
        'UsrRegexControl63
        '
        Me.UsrRegexControl63.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl63.Location = New System.Drawing.Point(352, 186)
        Me.UsrRegexControl63.Name = "UsrRegexControl63"
        Me.UsrRegexControl63.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl63.TabIndex = 180
        Me.UsrRegexControl63.Tag = "txtPersonnelFrom2"
        '
        'UsrRegexControl64
        '
        Me.UsrRegexControl64.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl64.Location = New System.Drawing.Point(426, 186)
        Me.UsrRegexControl64.Name = "UsrRegexControl64"
        Me.UsrRegexControl64.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl64.TabIndex = 181
        Me.UsrRegexControl64.Tag = "txtPersonnelTo2"
        '
        'Label96
        '
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label96.Location = New System.Drawing.Point(10, 214)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(130, 20)
        Me.Label96.TabIndex = 182
        Me.Label96.Text = "Personnel 3"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(146, 214)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(200, 20)
        Me.TextBox24.TabIndex = 183
        Me.TextBox24.Tag = "txtPersonnel3"
        '
        'UsrRegexControl65
        '
        Me.UsrRegexControl65.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl65.Location = New System.Drawing.Point(352, 214)
        Me.UsrRegexControl65.Name = "UsrRegexControl65"
        Me.UsrRegexControl65.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl65.TabIndex = 184
        Me.UsrRegexControl65.Tag = "txtPersonnelFrom3"
        '
        'UsrRegexControl66
        '
        Me.UsrRegexControl66.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl66.Location = New System.Drawing.Point(426, 214)
        Me.UsrRegexControl66.Name = "UsrRegexControl66"
        Me.UsrRegexControl66.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl66.TabIndex = 185
        Me.UsrRegexControl66.Tag = "txtPersonnelTo3"
        '
        'Label97
        '
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label97.Location = New System.Drawing.Point(10, 242)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(130, 20)
        Me.Label97.TabIndex = 186
        Me.Label97.Text = "Personnel 4"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(146, 242)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(200, 20)
        Me.TextBox25.TabIndex = 187
        Me.TextBox25.Tag = "txtPersonnel4"
        '
        'UsrRegexControl67
        '
        Me.UsrRegexControl67.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl67.Location = New System.Drawing.Point(352, 242)
        Me.UsrRegexControl67.Name = "UsrRegexControl67"
        Me.UsrRegexControl67.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl67.TabIndex = 188
        Me.UsrRegexControl67.Tag = "txtPersonnelFrom4"
        '
        'UsrRegexControl68
        '
        Me.UsrRegexControl68.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl68.Location = New System.Drawing.Point(426, 242)
        Me.UsrRegexControl68.Name = "UsrRegexControl68"
        Me.UsrRegexControl68.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl68.TabIndex = 189
        Me.UsrRegexControl68.Tag = "txtPersonnelTo4"
        '
        'Label98
        '
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label98.Location = New System.Drawing.Point(10, 270)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(130, 20)
        Me.Label98.TabIndex = 190
        Me.Label98.Text = "Remarks"
        '
        'TextBox26
        '
        Me.TextBox26.Multiline = True
        Me.TextBox26.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox26.Location = New System.Drawing.Point(146, 270)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(440, 60)
        Me.TextBox26.TabIndex = 191
        Me.TextBox26.Tag = "txtPersonnelComments"
        '
        'Label99
        '
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label99.Location = New System.Drawing.Point(10, 12)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(300, 18)
        Me.Label99.TabIndex = 192
        Me.Label99.Text = "Hole Sizes"
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(76, 34)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(66, 16)
        Me.Label100.TabIndex = 193
        Me.Label100.Text = "Size"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(150, 34)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(66, 16)
        Me.Label101.TabIndex = 194
        Me.Label101.Text = "From"
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(224, 34)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(66, 16)
        Me.Label102.TabIndex = 195
        Me.Label102.Text = "To"
        '
        'Label103
        '
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label103.Location = New System.Drawing.Point(10, 52)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(60, 20)
        Me.Label103.TabIndex = 196
        Me.Label103.Text = "Units"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(76, 52)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox4.TabIndex = 197
        Me.TextBox4.Tag = "txtHoleSizeUnits"
        '
        'Label104
        '
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label104.Location = New System.Drawing.Point(10, 78)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(60, 20)
        Me.Label104.TabIndex = 198
        Me.Label104.Text = "Hole 1"
        '
        'UsrRegexControl69
        '
        Me.UsrRegexControl69.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl69.Location = New System.Drawing.Point(76, 78)
        Me.UsrRegexControl69.Name = "UsrRegexControl69"
        Me.UsrRegexControl69.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl69.TabIndex = 199
        Me.UsrRegexControl69.Tag = "txtHoleSize1"
        '
        'UsrRegexControl70
        '
        Me.UsrRegexControl70.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl70.Location = New System.Drawing.Point(150, 78)
        Me.UsrRegexControl70.Name = "UsrRegexControl70"
        Me.UsrRegexControl70.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl70.TabIndex = 200
        Me.UsrRegexControl70.Tag = "txtHoleSizeFrom1"
        '
        'UsrRegexControl71
        '
        Me.UsrRegexControl71.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl71.Location = New System.Drawing.Point(224, 78)
        Me.UsrRegexControl71.Name = "UsrRegexControl71"
        Me.UsrRegexControl71.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl71.TabIndex = 201
        Me.UsrRegexControl71.Tag = "txtHoleSizeTo1"
        '
        'Label105
        '
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label105.Location = New System.Drawing.Point(10, 106)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(60, 20)
        Me.Label105.TabIndex = 202
        Me.Label105.Text = "Hole 2"
        '
        'UsrRegexControl72
        '
        Me.UsrRegexControl72.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl72.Location = New System.Drawing.Point(76, 106)
        Me.UsrRegexControl72.Name = "UsrRegexControl72"
        Me.UsrRegexControl72.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl72.TabIndex = 203
        Me.UsrRegexControl72.Tag = "txtHoleSize2"
        '
        'UsrRegexControl73
        '
        Me.UsrRegexControl73.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl73.Location = New System.Drawing.Point(150, 106)
        Me.UsrRegexControl73.Name = "UsrRegexControl73"
        Me.UsrRegexControl73.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl73.TabIndex = 204
        Me.UsrRegexControl73.Tag = "txtHoleSizeFrom2"
        '
        'UsrRegexControl74
        '
        Me.UsrRegexControl74.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl74.Location = New System.Drawing.Point(224, 106)
        Me.UsrRegexControl74.Name = "UsrRegexControl74"
        Me.UsrRegexControl74.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl74.TabIndex = 205
        Me.UsrRegexControl74.Tag = "txtHoleSizeTo2"
        '
        'Label106
        '
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label106.Location = New System.Drawing.Point(10, 134)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(60, 20)
        Me.Label106.TabIndex = 206
        Me.Label106.Text = "Hole 3"
        '
        'UsrRegexControl75
        '
        Me.UsrRegexControl75.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl75.Location = New System.Drawing.Point(76, 134)
        Me.UsrRegexControl75.Name = "UsrRegexControl75"
        Me.UsrRegexControl75.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl75.TabIndex = 207
        Me.UsrRegexControl75.Tag = "txtHoleSize3"
        '
        'UsrRegexControl76
        '
        Me.UsrRegexControl76.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl76.Location = New System.Drawing.Point(150, 134)
        Me.UsrRegexControl76.Name = "UsrRegexControl76"
        Me.UsrRegexControl76.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl76.TabIndex = 208
        Me.UsrRegexControl76.Tag = "txtHoleSizeFrom3"
        '
        'UsrRegexControl77
        '
        Me.UsrRegexControl77.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl77.Location = New System.Drawing.Point(224, 134)
        Me.UsrRegexControl77.Name = "UsrRegexControl77"
        Me.UsrRegexControl77.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl77.TabIndex = 209
        Me.UsrRegexControl77.Tag = "txtHoleSizeTo3"
        '
        'Label107
        '
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label107.Location = New System.Drawing.Point(10, 162)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(60, 20)
        Me.Label107.TabIndex = 210
        Me.Label107.Text = "Hole 4"
        '
        'UsrRegexControl78
        '
        Me.UsrRegexControl78.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl78.Location = New System.Drawing.Point(76, 162)
        Me.UsrRegexControl78.Name = "UsrRegexControl78"
        Me.UsrRegexControl78.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl78.TabIndex = 211
        Me.UsrRegexControl78.Tag = "txtHoleSize4"
        '
        'UsrRegexControl79
        '
        Me.UsrRegexControl79.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl79.Location = New System.Drawing.Point(150, 162)
        Me.UsrRegexControl79.Name = "UsrRegexControl79"
        Me.UsrRegexControl79.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl79.TabIndex = 212
        Me.UsrRegexControl79.Tag = "txtHoleSizeFrom4"
        '
        'UsrRegexControl80
        '
        Me.UsrRegexControl80.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl80.Location = New System.Drawing.Point(224, 162)
        Me.UsrRegexControl80.Name = "UsrRegexControl80"
        Me.UsrRegexControl80.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl80.TabIndex = 213
        Me.UsrRegexControl80.Tag = "txtHoleSizeTo4"
        '
        'Label108
        '
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label108.Location = New System.Drawing.Point(10, 190)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(60, 20)
        Me.Label108.TabIndex = 214
        Me.Label108.Text = "Hole 5"
        '
        'UsrRegexControl81
        '
        Me.UsrRegexControl81.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl81.Location = New System.Drawing.Point(76, 190)
        Me.UsrRegexControl81.Name = "UsrRegexControl81"
        Me.UsrRegexControl81.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl81.TabIndex = 215
        Me.UsrRegexControl81.Tag = "txtHoleSize5"
        '
        'UsrRegexControl82
        '
        Me.UsrRegexControl82.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl82.Location = New System.Drawing.Point(150, 190)
        Me.UsrRegexControl82.Name = "UsrRegexControl82"
        Me.UsrRegexControl82.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl82.TabIndex = 216
        Me.UsrRegexControl82.Tag = "txtHoleSizeFrom5"
        '
        'UsrRegexControl83
        '
        Me.UsrRegexControl83.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl83.Location = New System.Drawing.Point(224, 190)
        Me.UsrRegexControl83.Name = "UsrRegexControl83"
        Me.UsrRegexControl83.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl83.TabIndex = 217
        Me.UsrRegexControl83.Tag = "txtHoleSizeTo5"
        '
        'Label109
        '
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label109.Location = New System.Drawing.Point(10, 218)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(60, 20)
        Me.Label109.TabIndex = 218
        Me.Label109.Text = "Hole 6"
        '
        'UsrRegexControl84
        '
        Me.UsrRegexControl84.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl84.Location = New System.Drawing.Point(76, 218)
        Me.UsrRegexControl84.Name = "UsrRegexControl84"
        Me.UsrRegexControl84.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl84.TabIndex = 219
        Me.UsrRegexControl84.Tag = "txtHoleSize6"
        '
        'UsrRegexControl85
        '
        Me.UsrRegexControl85.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl85.Location = New System.Drawing.Point(150, 218)
        Me.UsrRegexControl85.Name = "UsrRegexControl85"
        Me.UsrRegexControl85.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl85.TabIndex = 220
        Me.UsrRegexControl85.Tag = "txtHoleSizeFrom6"
        '
        'UsrRegexControl86
        '
        Me.UsrRegexControl86.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl86.Location = New System.Drawing.Point(224, 218)
        Me.UsrRegexControl86.Name = "UsrRegexControl86"
        Me.UsrRegexControl86.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl86.TabIndex = 221
        Me.UsrRegexControl86.Tag = "txtHoleSizeTo6"
        '
        'Label110
        '
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label110.Location = New System.Drawing.Point(330, 12)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(300, 18)
        Me.Label110.TabIndex = 222
        Me.Label110.Text = "Casing"
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(396, 34)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(66, 16)
        Me.Label111.TabIndex = 223
        Me.Label111.Text = "Size"
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(470, 34)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(66, 16)
        Me.Label112.TabIndex = 224
        Me.Label112.Text = "From"
        '
        'Label113
        '
        Me.Label113.Location = New System.Drawing.Point(544, 34)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(66, 16)
        Me.Label113.TabIndex = 225
        Me.Label113.Text = "To"
        '
        'Label114
        '
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label114.Location = New System.Drawing.Point(330, 52)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(60, 20)
        Me.Label114.TabIndex = 226
        Me.Label114.Text = "Units"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(396, 52)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox5.TabIndex = 227
        Me.TextBox5.Tag = "txtCasingUnits"
        '
        'Label115
        '
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label115.Location = New System.Drawing.Point(330, 78)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(60, 20)
        Me.Label115.TabIndex = 228
        Me.Label115.Text = "Casing 1"
        '
        'UsrRegexControl87
        '
        Me.UsrRegexControl87.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl87.Location = New System.Drawing.Point(396, 78)
        Me.UsrRegexControl87.Name = "UsrRegexControl87"
        Me.UsrRegexControl87.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl87.TabIndex = 229
        Me.UsrRegexControl87.Tag = "txtCasingSize1"
        '
        'UsrRegexControl88
        '
        Me.UsrRegexControl88.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl88.Location = New System.Drawing.Point(470, 78)
        Me.UsrRegexControl88.Name = "UsrRegexControl88"
        Me.UsrRegexControl88.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl88.TabIndex = 230
        Me.UsrRegexControl88.Tag = "txtCasingFrom1"
        '
        'UsrRegexControl89
        '
        Me.UsrRegexControl89.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl89.Location = New System.Drawing.Point(544, 78)
        Me.UsrRegexControl89.Name = "UsrRegexControl89"
        Me.UsrRegexControl89.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl89.TabIndex = 231
        Me.UsrRegexControl89.Tag = "txtCasingTo1"
        '
        'Label116
        '
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label116.Location = New System.Drawing.Point(330, 106)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(60, 20)
        Me.Label116.TabIndex = 232
        Me.Label116.Text = "Casing 2"
        '
        'UsrRegexControl90
        '
        Me.UsrRegexControl90.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl90.Location = New System.Drawing.Point(396, 106)
        Me.UsrRegexControl90.Name = "UsrRegexControl90"
        Me.UsrRegexControl90.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl90.TabIndex = 233
        Me.UsrRegexControl90.Tag = "txtCasingSize2"
        '
        'UsrRegexControl91
        '
        Me.UsrRegexControl91.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl91.Location = New System.Drawing.Point(470, 106)
        Me.UsrRegexControl91.Name = "UsrRegexControl91"
        Me.UsrRegexControl91.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl91.TabIndex = 234
        Me.UsrRegexControl91.Tag = "txtCasingFrom2"
        '
        'UsrRegexControl92
        '
        Me.UsrRegexControl92.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl92.Location = New System.Drawing.Point(544, 106)
        Me.UsrRegexControl92.Name = "UsrRegexControl92"
        Me.UsrRegexControl92.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl92.TabIndex = 235
        Me.UsrRegexControl92.Tag = "txtCasingTo2"
        '
        'Label117
        '
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label117.Location = New System.Drawing.Point(330, 134)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(60, 20)
        Me.Label117.TabIndex = 236
        Me.Label117.Text = "Casing 3"
        '
        'UsrRegexControl93
        '
        Me.UsrRegexControl93.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl93.Location = New System.Drawing.Point(396, 134)
        Me.UsrRegexControl93.Name = "UsrRegexControl93"
        Me.UsrRegexControl93.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl93.TabIndex = 237
        Me.UsrRegexControl93.Tag = "txtCasingSize3"
        '
        'UsrRegexControl94
        '
        Me.UsrRegexControl94.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl94.Location = New System.Drawing.Point(470, 134)
        Me.UsrRegexControl94.Name = "UsrRegexControl94"
        Me.UsrRegexControl94.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl94.TabIndex = 238
        Me.UsrRegexControl94.Tag = "txtCasingFrom3"
        '
        'UsrRegexControl95
        '
        Me.UsrRegexControl95.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl95.Location = New System.Drawing.Point(544, 134)
        Me.UsrRegexControl95.Name = "UsrRegexControl95"
        Me.UsrRegexControl95.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl95.TabIndex = 239
        Me.UsrRegexControl95.Tag = "txtCasingTo3"
        '
        'Label118
        '
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label118.Location = New System.Drawing.Point(330, 162)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(60, 20)
        Me.Label118.TabIndex = 240
        Me.Label118.Text = "Casing 4"
        '
        'UsrRegexControl96
        '
        Me.UsrRegexControl96.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl96.Location = New System.Drawing.Point(396, 162)
        Me.UsrRegexControl96.Name = "UsrRegexControl96"
        Me.UsrRegexControl96.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl96.TabIndex = 241
        Me.UsrRegexControl96.Tag = "txtCasingSize4"
        '
        'UsrRegexControl97
        '
        Me.UsrRegexControl97.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl97.Location = New System.Drawing.Point(470, 162)
        Me.UsrRegexControl97.Name = "UsrRegexControl97"
        Me.UsrRegexControl97.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl97.TabIndex = 242
        Me.UsrRegexControl97.Tag = "txtCasingFrom4"
        '
        'UsrRegexControl98
        '
        Me.UsrRegexControl98.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl98.Location = New System.Drawing.Point(544, 162)
        Me.UsrRegexControl98.Name = "UsrRegexControl98"
        Me.UsrRegexControl98.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl98.TabIndex = 243
        Me.UsrRegexControl98.Tag = "txtCasingTo4"
        '
        'Label119
        '
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label119.Location = New System.Drawing.Point(330, 190)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(60, 20)
        Me.Label119.TabIndex = 244
        Me.Label119.Text = "Casing 5"
        '
        'UsrRegexControl99
        '
        Me.UsrRegexControl99.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl99.Location = New System.Drawing.Point(396, 190)
        Me.UsrRegexControl99.Name = "UsrRegexControl99"
        Me.UsrRegexControl99.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl99.TabIndex = 245
        Me.UsrRegexControl99.Tag = "txtCasingSize5"
        '
        'UsrRegexControl100
        '
        Me.UsrRegexControl100.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl100.Location = New System.Drawing.Point(470, 190)
        Me.UsrRegexControl100.Name = "UsrRegexControl100"
        Me.UsrRegexControl100.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl100.TabIndex = 246
        Me.UsrRegexControl100.Tag = "txtCasingFrom5"
        '
        'UsrRegexControl101
        '
        Me.UsrRegexControl101.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl101.Location = New System.Drawing.Point(544, 190)
        Me.UsrRegexControl101.Name = "UsrRegexControl101"
        Me.UsrRegexControl101.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl101.TabIndex = 247
        Me.UsrRegexControl101.Tag = "txtCasingTo5"
        '
        'Label120
        '
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label120.Location = New System.Drawing.Point(330, 218)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(60, 20)
        Me.Label120.TabIndex = 248
        Me.Label120.Text = "Casing 6"
        '
        'UsrRegexControl102
        '
        Me.UsrRegexControl102.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl102.Location = New System.Drawing.Point(396, 218)
        Me.UsrRegexControl102.Name = "UsrRegexControl102"
        Me.UsrRegexControl102.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl102.TabIndex = 249
        Me.UsrRegexControl102.Tag = "txtCasingSize6"
        '
        'UsrRegexControl103
        '
        Me.UsrRegexControl103.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl103.Location = New System.Drawing.Point(470, 218)
        Me.UsrRegexControl103.Name = "UsrRegexControl103"
        Me.UsrRegexControl103.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl103.TabIndex = 250
        Me.UsrRegexControl103.Tag = "txtCasingFrom6"
        '
        'UsrRegexControl104
        '
        Me.UsrRegexControl104.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl104.Location = New System.Drawing.Point(544, 218)
        Me.UsrRegexControl104.Name = "UsrRegexControl104"
        Me.UsrRegexControl104.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl104.TabIndex = 251
        Me.UsrRegexControl104.Tag = "txtCasingTo6"
        '
        'Label121
        '
        Me.Label121.Location = New System.Drawing.Point(146, 12)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(66, 16)
        Me.Label121.TabIndex = 252
        Me.Label121.Text = "Type"
        '
        'Label122
        '
        Me.Label122.Location = New System.Drawing.Point(352, 12)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(66, 16)
        Me.Label122.TabIndex = 253
        Me.Label122.Text = "From"
        '
        'Label123
        '
        Me.Label123.Location = New System.Drawing.Point(426, 12)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(66, 16)
        Me.Label123.TabIndex = 254
        Me.Label123.Text = "To"
        '
        'Label124
        '
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label124.Location = New System.Drawing.Point(10, 30)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(130, 20)
        Me.Label124.TabIndex = 255
        Me.Label124.Text = "Mud Company"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(146, 30)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(300, 20)
        Me.TextBox6.TabIndex = 256
        Me.TextBox6.Tag = "txtMudCompany"
        '
        'Label125
        '
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label125.Location = New System.Drawing.Point(10, 56)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(130, 20)
        Me.Label125.TabIndex = 257
        Me.Label125.Text = "Mud 1"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(146, 56)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(200, 20)
        Me.TextBox7.TabIndex = 258
        Me.TextBox7.Tag = "txtMudType1"
        '
        'UsrRegexControl105
        '
        Me.UsrRegexControl105.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl105.Location = New System.Drawing.Point(352, 56)
        Me.UsrRegexControl105.Name = "UsrRegexControl105"
        Me.UsrRegexControl105.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl105.TabIndex = 259
        Me.UsrRegexControl105.Tag = "txtMudFrom1"
        '
        'UsrRegexControl106
        '
        Me.UsrRegexControl106.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl106.Location = New System.Drawing.Point(426, 56)
        Me.UsrRegexControl106.Name = "UsrRegexControl106"
        Me.UsrRegexControl106.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl106.TabIndex = 260
        Me.UsrRegexControl106.Tag = "txtMudTo1"
        '
        'Label126
        '
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label126.Location = New System.Drawing.Point(10, 84)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(130, 20)
        Me.Label126.TabIndex = 261
        Me.Label126.Text = "Mud 2"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(146, 84)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(200, 20)
        Me.TextBox8.TabIndex = 262
        Me.TextBox8.Tag = "txtMudType2"
        '
        'UsrRegexControl107
        '
        Me.UsrRegexControl107.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl107.Location = New System.Drawing.Point(352, 84)
        Me.UsrRegexControl107.Name = "UsrRegexControl107"
        Me.UsrRegexControl107.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl107.TabIndex = 263
        Me.UsrRegexControl107.Tag = "txtMudFrom2"
        '
        'UsrRegexControl108
        '
        Me.UsrRegexControl108.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl108.Location = New System.Drawing.Point(426, 84)
        Me.UsrRegexControl108.Name = "UsrRegexControl108"
        Me.UsrRegexControl108.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl108.TabIndex = 264
        Me.UsrRegexControl108.Tag = "txtMudTo2"
        '
        'Label127
        '
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label127.Location = New System.Drawing.Point(10, 112)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(130, 20)
        Me.Label127.TabIndex = 265
        Me.Label127.Text = "Mud 3"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(146, 112)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(200, 20)
        Me.TextBox9.TabIndex = 266
        Me.TextBox9.Tag = "txtMudType3"
        '
        'UsrRegexControl109
        '
        Me.UsrRegexControl109.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl109.Location = New System.Drawing.Point(352, 112)
        Me.UsrRegexControl109.Name = "UsrRegexControl109"
        Me.UsrRegexControl109.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl109.TabIndex = 267
        Me.UsrRegexControl109.Tag = "txtMudFrom3"
        '
        'UsrRegexControl110
        '
        Me.UsrRegexControl110.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl110.Location = New System.Drawing.Point(426, 112)
        Me.UsrRegexControl110.Name = "UsrRegexControl110"
        Me.UsrRegexControl110.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl110.TabIndex = 268
        Me.UsrRegexControl110.Tag = "txtMudTo3"
        '
        'Label165
        '
        Me.Label165.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label165.Location = New System.Drawing.Point(10, 12)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(130, 20)
        Me.Label165.TabIndex = 269
        Me.Label165.Text = "Core No"
        '
        'cmbCoreNo
        '
        Me.cmbCoreNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCoreNo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbCoreNo.SelectedIndex = 0
        Me.cmbCoreNo.Location = New System.Drawing.Point(146, 12)
        Me.cmbCoreNo.Name = "cmbCoreNo"
        Me.cmbCoreNo.Size = New System.Drawing.Size(60, 21)
        Me.cmbCoreNo.TabIndex = 270
        '
        'Label166
        '
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label166.Location = New System.Drawing.Point(10, 38)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(130, 20)
        Me.Label166.TabIndex = 271
        Me.Label166.Text = "Core Type"
        '
        'cmbCoreType
        '
        Me.cmbCoreType.Items.AddRange(New Object() {"Conventional", "Oriented", "Rubber Sleeve"})
        Me.cmbCoreType.Location = New System.Drawing.Point(146, 38)
        Me.cmbCoreType.Name = "cmbCoreType"
        Me.cmbCoreType.Size = New System.Drawing.Size(160, 21)
        Me.cmbCoreType.TabIndex = 272
        Me.cmbCoreType.Tag = "txtCoreType1"
        '
        'Label167
        '
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label167.Location = New System.Drawing.Point(10, 64)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(130, 20)
        Me.Label167.TabIndex = 273
        Me.Label167.Text = "Formation"
        '
        'txtCoreFormation
        '
        Me.txtCoreFormation.Location = New System.Drawing.Point(146, 64)
        Me.txtCoreFormation.Name = "txtCoreFormation"
        Me.txtCoreFormation.Size = New System.Drawing.Size(200, 20)
        Me.txtCoreFormation.TabIndex = 274
        Me.txtCoreFormation.Tag = "txtCoreFormation1"
        '
        'Label168
        '
        Me.Label168.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label168.Location = New System.Drawing.Point(10, 90)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(130, 20)
        Me.Label168.TabIndex = 275
        Me.Label168.Text = "From"
        '
        'UsrRegexControl9
        '
        Me.UsrRegexControl9.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl9.Location = New System.Drawing.Point(146, 90)
        Me.UsrRegexControl9.Name = "UsrRegexControl9"
        Me.UsrRegexControl9.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl9.TabIndex = 276
        Me.UsrRegexControl9.Tag = "txtCoreFrom1"
        '
        'Label169
        '
        Me.Label169.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label169.Location = New System.Drawing.Point(10, 118)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(130, 20)
        Me.Label169.TabIndex = 277
        Me.Label169.Text = "To"
        '
        'UsrRegexControl10
        '
        Me.UsrRegexControl10.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl10.Location = New System.Drawing.Point(146, 118)
        Me.UsrRegexControl10.Name = "UsrRegexControl10"
        Me.UsrRegexControl10.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl10.TabIndex = 278
        Me.UsrRegexControl10.Tag = "txtCoreTo1"
        '
        'Label170
        '
        Me.Label170.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label170.Location = New System.Drawing.Point(10, 146)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(130, 20)
        Me.Label170.TabIndex = 279
        Me.Label170.Text = "Cut"
        '
        'UsrRegexControl11
        '
        Me.UsrRegexControl11.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl11.Location = New System.Drawing.Point(146, 146)
        Me.UsrRegexControl11.Name = "UsrRegexControl11"
        Me.UsrRegexControl11.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl11.TabIndex = 280
        Me.UsrRegexControl11.Tag = "txtCoreCut1"
        '
        'Label171
        '
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label171.Location = New System.Drawing.Point(10, 174)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(130, 20)
        Me.Label171.TabIndex = 281
        Me.Label171.Text = "Recovered"
        '
        'UsrRegexControl12
        '
        Me.UsrRegexControl12.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl12.Location = New System.Drawing.Point(146, 174)
        Me.UsrRegexControl12.Name = "UsrRegexControl12"
        Me.UsrRegexControl12.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl12.TabIndex = 282
        Me.UsrRegexControl12.Tag = "txtCoreRecovered1"
        '
        'Label172
        '
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label172.Location = New System.Drawing.Point(10, 202)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(130, 20)
        Me.Label172.TabIndex = 283
        Me.Label172.Text = "Comments"
        '
        'txtCoreComments
        '
        Me.txtCoreComments.Multiline = True
        Me.txtCoreComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCoreComments.Location = New System.Drawing.Point(146, 202)
        Me.txtCoreComments.Name = "txtCoreComments"
        Me.txtCoreComments.Size = New System.Drawing.Size(440, 50)
        Me.txtCoreComments.TabIndex = 284
        Me.txtCoreComments.Tag = "txtCoreComments1"
        '
        'Label173
        '
        Me.Label173.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label173.Location = New System.Drawing.Point(10, 264)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(300, 18)
        Me.Label173.TabIndex = 285
        Me.Label173.Text = "Side Wall Cores"
        '
        'Label174
        '
        Me.Label174.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label174.Location = New System.Drawing.Point(10, 286)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(130, 20)
        Me.Label174.TabIndex = 286
        Me.Label174.Text = "Side Wall Core No"
        '
        'cmbSideWallCoreNo
        '
        Me.cmbSideWallCoreNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSideWallCoreNo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60"})
        Me.cmbSideWallCoreNo.SelectedIndex = 0
        Me.cmbSideWallCoreNo.Location = New System.Drawing.Point(146, 286)
        Me.cmbSideWallCoreNo.Name = "cmbSideWallCoreNo"
        Me.cmbSideWallCoreNo.Size = New System.Drawing.Size(60, 21)
        Me.cmbSideWallCoreNo.TabIndex = 287
        '
        'Label175
        '
        Me.Label175.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label175.Location = New System.Drawing.Point(10, 312)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(130, 20)
        Me.Label175.TabIndex = 288
        Me.Label175.Text = "Formation"
        '
        'txtSideWallFormation
        '
        Me.txtSideWallFormation.Location = New System.Drawing.Point(146, 312)
        Me.txtSideWallFormation.Name = "txtSideWallFormation"
        Me.txtSideWallFormation.Size = New System.Drawing.Size(200, 20)
        Me.txtSideWallFormation.TabIndex = 289
        Me.txtSideWallFormation.Tag = "txtSideWallFormation1"
        '
        'Label176
        '
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label176.Location = New System.Drawing.Point(10, 338)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(130, 20)
        Me.Label176.TabIndex = 290
        Me.Label176.Text = "Depth"
        '
        'UsrRegexControl13
        '
        Me.UsrRegexControl13.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl13.Location = New System.Drawing.Point(146, 338)
        Me.UsrRegexControl13.Name = "UsrRegexControl13"
        Me.UsrRegexControl13.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl13.TabIndex = 291
        Me.UsrRegexControl13.Tag = "txtSideWallCoreDepth1"
        '
        'Label177
        '
        Me.Label177.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label177.Location = New System.Drawing.Point(10, 366)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(130, 20)
        Me.Label177.TabIndex = 292
        Me.Label177.Text = "Comments"
        '
        'txtSideWallComments
        '
        Me.txtSideWallComments.Multiline = True
        Me.txtSideWallComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSideWallComments.Location = New System.Drawing.Point(146, 366)
        Me.txtSideWallComments.Name = "txtSideWallComments"
        Me.txtSideWallComments.Size = New System.Drawing.Size(440, 40)
        Me.txtSideWallComments.TabIndex = 293
        Me.txtSideWallComments.Tag = "txtSideWallComments"
        '
        'Label178
        '
        Me.Label178.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label178.Location = New System.Drawing.Point(10, 12)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(300, 18)
        Me.Label178.TabIndex = 294
        Me.Label178.Text = "Drill Stem Tests"
        '
        'Label179
        '
        Me.Label179.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label179.Location = New System.Drawing.Point(10, 34)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(130, 20)
        Me.Label179.TabIndex = 295
        Me.Label179.Text = "DST No"
        '
        'cmbDSTNo
        '
        Me.cmbDSTNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDSTNo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cmbDSTNo.SelectedIndex = 0
        Me.cmbDSTNo.Location = New System.Drawing.Point(146, 34)
        Me.cmbDSTNo.Name = "cmbDSTNo"
        Me.cmbDSTNo.Size = New System.Drawing.Size(60, 21)
        Me.cmbDSTNo.TabIndex = 296
        '
        'Label180
        '
        Me.Label180.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label180.Location = New System.Drawing.Point(10, 60)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(130, 20)
        Me.Label180.TabIndex = 297
        Me.Label180.Text = "From"
        '
        'UsrRegexControl112
        '
        Me.UsrRegexControl112.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl112.Location = New System.Drawing.Point(146, 60)
        Me.UsrRegexControl112.Name = "UsrRegexControl112"
        Me.UsrRegexControl112.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl112.TabIndex = 298
        Me.UsrRegexControl112.Tag = "txtDSTFrom1"
        '
        'Label181
        '
        Me.Label181.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label181.Location = New System.Drawing.Point(10, 88)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(130, 20)
        Me.Label181.TabIndex = 299
        Me.Label181.Text = "To"
        '
        'UsrRegexControl113
        '
        Me.UsrRegexControl113.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl113.Location = New System.Drawing.Point(146, 88)
        Me.UsrRegexControl113.Name = "UsrRegexControl113"
        Me.UsrRegexControl113.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl113.TabIndex = 300
        Me.UsrRegexControl113.Tag = "txtDSTTo1"
        '
        'Label182
        '
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label182.Location = New System.Drawing.Point(10, 116)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(130, 20)
        Me.Label182.TabIndex = 301
        Me.Label182.Text = "Company"
        '
        'txtDSTCompany
        '
        Me.txtDSTCompany.Location = New System.Drawing.Point(146, 116)
        Me.txtDSTCompany.Name = "txtDSTCompany"
        Me.txtDSTCompany.Size = New System.Drawing.Size(300, 20)
        Me.txtDSTCompany.TabIndex = 302
        Me.txtDSTCompany.Tag = "txtDSTCompany1"
        '
        'Label183
        '
        Me.Label183.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label183.Location = New System.Drawing.Point(10, 142)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(130, 20)
        Me.Label183.TabIndex = 303
        Me.Label183.Text = "Type"
        '
        'txtDSTType
        '
        Me.txtDSTType.Location = New System.Drawing.Point(146, 142)
        Me.txtDSTType.Name = "txtDSTType"
        Me.txtDSTType.Size = New System.Drawing.Size(200, 20)
        Me.txtDSTType.TabIndex = 304
        Me.txtDSTType.Tag = "txtDSTType1"
        '
        'Label184
        '
        Me.Label184.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label184.Location = New System.Drawing.Point(10, 168)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(130, 20)
        Me.Label184.TabIndex = 305
        Me.Label184.Text = "Formation"
        '
        'txtDSTFormation
        '
        Me.txtDSTFormation.Location = New System.Drawing.Point(146, 168)
        Me.txtDSTFormation.Name = "txtDSTFormation"
        Me.txtDSTFormation.Size = New System.Drawing.Size(200, 20)
        Me.txtDSTFormation.TabIndex = 306
        Me.txtDSTFormation.Tag = "txtDSTFormation1"
        '
        'Label185
        '
        Me.Label185.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label185.Location = New System.Drawing.Point(10, 194)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(130, 20)
        Me.Label185.TabIndex = 307
        Me.Label185.Text = "Flow"
        '
        'txtDSTFlow
        '
        Me.txtDSTFlow.Location = New System.Drawing.Point(146, 194)
        Me.txtDSTFlow.Name = "txtDSTFlow"
        Me.txtDSTFlow.Size = New System.Drawing.Size(300, 20)
        Me.txtDSTFlow.TabIndex = 308
        Me.txtDSTFlow.Tag = "txtDSTFlow1"
        '
        'Label186
        '
        Me.Label186.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label186.Location = New System.Drawing.Point(10, 220)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(130, 20)
        Me.Label186.TabIndex = 309
        Me.Label186.Text = "Recovery"
        '
        'txtDSTRecovery
        '
        Me.txtDSTRecovery.Multiline = True
        Me.txtDSTRecovery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDSTRecovery.Location = New System.Drawing.Point(146, 220)
        Me.txtDSTRecovery.Name = "txtDSTRecovery"
        Me.txtDSTRecovery.Size = New System.Drawing.Size(440, 60)
        Me.txtDSTRecovery.TabIndex = 310
        Me.txtDSTRecovery.Tag = "txtDSTRecovery1"
        '
        'Label187
        '
        Me.Label187.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label187.Location = New System.Drawing.Point(10, 12)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(130, 20)
        Me.Label187.TabIndex = 311
        Me.Label187.Text = "Pressure Point"
        '
        'cmbPressurePoint
        '
        Me.cmbPressurePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPressurePoint.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbPressurePoint.SelectedIndex = 0
        Me.cmbPressurePoint.Location = New System.Drawing.Point(146, 12)
        Me.cmbPressurePoint.Name = "cmbPressurePoint"
        Me.cmbPressurePoint.Size = New System.Drawing.Size(60, 21)
        Me.cmbPressurePoint.TabIndex = 312
        '
        'Label188
        '
        Me.Label188.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label188.Location = New System.Drawing.Point(10, 38)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(130, 20)
        Me.Label188.TabIndex = 313
        Me.Label188.Text = "Depth"
        '
        'UsrRegexControl114
        '
        Me.UsrRegexControl114.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl114.Location = New System.Drawing.Point(146, 38)
        Me.UsrRegexControl114.Name = "UsrRegexControl114"
        Me.UsrRegexControl114.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl114.TabIndex = 314
        Me.UsrRegexControl114.Tag = "txtPPDepth1"
        '
        'Label189
        '
        Me.Label189.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label189.Location = New System.Drawing.Point(10, 66)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(130, 20)
        Me.Label189.TabIndex = 315
        Me.Label189.Text = "Formation"
        '
        'txtPPFormation
        '
        Me.txtPPFormation.Location = New System.Drawing.Point(146, 66)
        Me.txtPPFormation.Name = "txtPPFormation"
        Me.txtPPFormation.Size = New System.Drawing.Size(200, 20)
        Me.txtPPFormation.TabIndex = 316
        Me.txtPPFormation.Tag = "txtPPFormation1"
        '
        'Label190
        '
        Me.Label190.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label190.Location = New System.Drawing.Point(10, 92)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(130, 20)
        Me.Label190.TabIndex = 317
        Me.Label190.Text = "Pressure"
        '
        'txtPPPressure
        '
        Me.txtPPPressure.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.txtPPPressure.Location = New System.Drawing.Point(146, 92)
        Me.txtPPPressure.Name = "txtPPPressure"
        Me.txtPPPressure.Size = New System.Drawing.Size(68, 22)
        Me.txtPPPressure.TabIndex = 318
        Me.txtPPPressure.Tag = "txtPPPressure1"
        '
        'Label191
        '
        Me.Label191.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label191.Location = New System.Drawing.Point(10, 120)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(130, 20)
        Me.Label191.TabIndex = 319
        Me.Label191.Text = "Comments"
        '
        'txtPPComments
        '
        Me.txtPPComments.Multiline = True
        Me.txtPPComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPPComments.Location = New System.Drawing.Point(146, 120)
        Me.txtPPComments.Name = "txtPPComments"
        Me.txtPPComments.Size = New System.Drawing.Size(440, 60)
        Me.txtPPComments.TabIndex = 320
        Me.txtPPComments.Tag = "txtPPComments"
        '
        'Label192
        '
        Me.Label192.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label192.Location = New System.Drawing.Point(10, 12)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(300, 18)
        Me.Label192.TabIndex = 321
        Me.Label192.Text = "Wireline Runs"
        '
        'Label193
        '
        Me.Label193.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label193.Location = New System.Drawing.Point(10, 34)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(130, 20)
        Me.Label193.TabIndex = 322
        Me.Label193.Text = "Run No"
        '
        'cmbRunNo
        '
        Me.cmbRunNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRunNo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbRunNo.SelectedIndex = 0
        Me.cmbRunNo.Location = New System.Drawing.Point(146, 34)
        Me.cmbRunNo.Name = "cmbRunNo"
        Me.cmbRunNo.Size = New System.Drawing.Size(60, 21)
        Me.cmbRunNo.TabIndex = 323
        '
        'Label194
        '
        Me.Label194.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label194.Location = New System.Drawing.Point(10, 60)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(130, 20)
        Me.Label194.TabIndex = 324
        Me.Label194.Text = "Company"
        '
        'txtRunCompany
        '
        Me.txtRunCompany.Location = New System.Drawing.Point(146, 60)
        Me.txtRunCompany.Name = "txtRunCompany"
        Me.txtRunCompany.Size = New System.Drawing.Size(300, 20)
        Me.txtRunCompany.TabIndex = 325
        Me.txtRunCompany.Tag = "txtRunCompany1"
        '
        'Label195
        '
        Me.Label195.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label195.Location = New System.Drawing.Point(10, 86)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(130, 20)
        Me.Label195.TabIndex = 326
        Me.Label195.Text = "From"
        '
        'UsrRegexControl14
        '
        Me.UsrRegexControl14.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl14.Location = New System.Drawing.Point(146, 86)
        Me.UsrRegexControl14.Name = "UsrRegexControl14"
        Me.UsrRegexControl14.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl14.TabIndex = 327
        Me.UsrRegexControl14.Tag = "txtRunFrom1"
        '
        'Label196
        '
        Me.Label196.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label196.Location = New System.Drawing.Point(10, 114)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(130, 20)
        Me.Label196.TabIndex = 328
        Me.Label196.Text = "To"
        '
        'UsrRegexControl111
        '
        Me.UsrRegexControl111.RegExType = WeltaLia.usrRegexControl.ExpressionType.FloatingPoint
        Me.UsrRegexControl111.Location = New System.Drawing.Point(146, 114)
        Me.UsrRegexControl111.Name = "UsrRegexControl111"
        Me.UsrRegexControl111.Size = New System.Drawing.Size(68, 22)
        Me.UsrRegexControl111.TabIndex = 329
        Me.UsrRegexControl111.Tag = "txtRunTo1"
        '
        'Label197
        '
        Me.Label197.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label197.Location = New System.Drawing.Point(10, 142)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(130, 20)
        Me.Label197.TabIndex = 330
        Me.Label197.Text = "Log Suite"
        '
        'txtRunLogSuite
        '
        Me.txtRunLogSuite.Location = New System.Drawing.Point(146, 142)
        Me.txtRunLogSuite.Name = "txtRunLogSuite"
        Me.txtRunLogSuite.Size = New System.Drawing.Size(300, 20)
        Me.txtRunLogSuite.TabIndex = 331
        Me.txtRunLogSuite.Tag = "txtRunLogSuite1"
        '
        'Label198
        '
        Me.Label198.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label198.Location = New System.Drawing.Point(10, 168)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(130, 20)
        Me.Label198.TabIndex = 332
        Me.Label198.Text = "Comments"
        '
        'txtRunComment
        '
        Me.txtRunComment.Multiline = True
        Me.txtRunComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRunComment.Location = New System.Drawing.Point(146, 168)
        Me.txtRunComment.Name = "txtRunComment"
        Me.txtRunComment.Size = New System.Drawing.Size(440, 60)
        Me.txtRunComment.TabIndex = 333
        Me.txtRunComment.Tag = "txtRunComment1"
        '
        'Label128
        '
        Me.Label128.Name = "Label128"
        Me.Label128.Visible = False
        '
        'Label129
        '
        Me.Label129.Name = "Label129"
        Me.Label129.Visible = False
        '
        'Label130
        '
        Me.Label130.Name = "Label130"
        Me.Label130.Visible = False
        '
        'Label131
        '
        Me.Label131.Name = "Label131"
        Me.Label131.Visible = False
        '
        'Label132
        '
        Me.Label132.Name = "Label132"
        Me.Label132.Visible = False
        '
        'Label133
        '
        Me.Label133.Name = "Label133"
        Me.Label133.Visible = False
        '
        'Label134
        '
        Me.Label134.Name = "Label134"
        Me.Label134.Visible = False
        '
        'Label135
        '
        Me.Label135.Name = "Label135"
        Me.Label135.Visible = False
        '
        'Label136
        '
        Me.Label136.Name = "Label136"
        Me.Label136.Visible = False
        '
        'Label154
        '
        Me.Label154.Name = "Label154"
        Me.Label154.Visible = False
        '
        'Label155
        '
        Me.Label155.Name = "Label155"
        Me.Label155.Visible = False
        '
        'Label152
        '
        Me.Label152.Name = "Label152"
        Me.Label152.Visible = False
        '
        'Label153
        '
        Me.Label153.Name = "Label153"
        Me.Label153.Visible = False
        '
        'Label150
        '
        Me.Label150.Name = "Label150"
        Me.Label150.Visible = False
        '
        'Label151
        '
        Me.Label151.Name = "Label151"
        Me.Label151.Visible = False
        '
        'Label148
        '
        Me.Label148.Name = "Label148"
        Me.Label148.Visible = False
        '
        'Label149
        '
        Me.Label149.Name = "Label149"
        Me.Label149.Visible = False
        '
        'Label146
        '
        Me.Label146.Name = "Label146"
        Me.Label146.Visible = False
        '
        'Label147
        '
        Me.Label147.Name = "Label147"
        Me.Label147.Visible = False
        '
        'Label144
        '
        Me.Label144.Name = "Label144"
        Me.Label144.Visible = False
        '
        'Label145
        '
        Me.Label145.Name = "Label145"
        Me.Label145.Visible = False
        '
        'Label142
        '
        Me.Label142.Name = "Label142"
        Me.Label142.Visible = False
        '
        'Label143
        '
        Me.Label143.Name = "Label143"
        Me.Label143.Visible = False
        '
        'Label141
        '
        Me.Label141.Name = "Label141"
        Me.Label141.Visible = False
        '
        'Label140
        '
        Me.Label140.Name = "Label140"
        Me.Label140.Visible = False
        '
        'Label139
        '
        Me.Label139.Name = "Label139"
        Me.Label139.Visible = False
        '
        'Label138
        '
        Me.Label138.Name = "Label138"
        Me.Label138.Visible = False
        '
        'Label137
        '
        Me.Label137.Name = "Label137"
        Me.Label137.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Visible = False
        '
        'Label163
        '
        Me.Label163.Name = "Label163"
        Me.Label163.Visible = False
        '
        'Label164
        '
        Me.Label164.Name = "Label164"
        Me.Label164.Visible = False
        '
        'Label161
        '
        Me.Label161.Name = "Label161"
        Me.Label161.Visible = False
        '
        'Label162
        '
        Me.Label162.Name = "Label162"
        Me.Label162.Visible = False
        '
        'Label160
        '
        Me.Label160.Name = "Label160"
        Me.Label160.Visible = False
        '
        'Label159
        '
        Me.Label159.Name = "Label159"
        Me.Label159.Visible = False
        '
        'Label158
        '
        Me.Label158.Name = "Label158"
        Me.Label158.Visible = False
        '
        'Label157
        '
        Me.Label157.Name = "Label157"
        Me.Label157.Visible = False
        '
        'Label156
        '
        Me.Label156.Name = "Label156"
        Me.Label156.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(508, 486)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(592, 486)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmWellHeader
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(680, 518)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabGPHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmWellHeader"
        Me.Text = "Well Header"
        Me.TabGPHeader.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
