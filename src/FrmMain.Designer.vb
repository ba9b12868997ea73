<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GrpReadPath_インボイス登録番号_XML = New System.Windows.Forms.GroupBox()
        Me.BtnDialog_ReadPath_インボイス登録番号_XML = New System.Windows.Forms.Button()
        Me.LinkLabel_Kokuzei = New System.Windows.Forms.LinkLabel()
        Me.TxtReadPath_インボイス登録番号_XML = New System.Windows.Forms.TextBox()
        Me.GrpSearch_InvoiceNo = New System.Windows.Forms.GroupBox()
        Me.LblShoriTime_Search = New System.Windows.Forms.Label()
        Me.TxtSearch_InvoiceNo = New System.Windows.Forms.TextBox()
        Me.BtnSearch_InvoiceNo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblShoriMessage1 = New System.Windows.Forms.Label()
        Me.GrpSearchResult_Invoice = New System.Windows.Forms.GroupBox()
        Me.TxtSearchResult_Invoice = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpShoriKenList = New System.Windows.Forms.GroupBox()
        Me.ChkKenCode_47 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_46 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_45 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_44 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_43 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_42 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_41 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_40 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_39 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_38 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_37 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_36 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_35 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_34 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_33 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_32 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_31 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_30 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_29 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_28 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_27 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_26 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_25 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_24 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_23 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_22 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_21 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_20 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_19 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_18 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_17 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_16 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_15 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_14 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_13 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_12 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_11 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_10 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_09 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_08 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_07 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_06 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_05 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_04 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_03 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_02 = New System.Windows.Forms.CheckBox()
        Me.ChkKenCode_01 = New System.Windows.Forms.CheckBox()
        Me.BtnMakeDataBase = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PnlSearch_InvoiceNo = New System.Windows.Forms.Panel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.BtnCheckExcel = New System.Windows.Forms.Button()
        Me.PnlCheckExcel = New System.Windows.Forms.Panel()
        Me.GrpCheckExcel_SheetInfo = New System.Windows.Forms.GroupBox()
        Me.GrpSheetShitei = New System.Windows.Forms.GroupBox()
        Me.TxtSheetShitei_SheetName_2 = New System.Windows.Forms.TextBox()
        Me.TxtSheetShitei_SheetName_1 = New System.Windows.Forms.TextBox()
        Me.TxtSheetShitei_SheetName_0 = New System.Windows.Forms.TextBox()
        Me.RdoSheetShitei_Target = New System.Windows.Forms.RadioButton()
        Me.RdoSheetShitei_Defalt = New System.Windows.Forms.RadioButton()
        Me.CmbColumnInfo_Result_1 = New System.Windows.Forms.ComboBox()
        Me.LblColumnInfo_Result_1 = New System.Windows.Forms.Label()
        Me.CmbColumnInfo_InvoiceNo = New System.Windows.Forms.ComboBox()
        Me.LblColumnInfo_InvoiceNo = New System.Windows.Forms.Label()
        Me.GrpReadFile_CheckExcel_InvoiceNo = New System.Windows.Forms.GroupBox()
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo = New System.Windows.Forms.Button()
        Me.TxtReadFile_CheckExcel_InvoiceNo = New System.Windows.Forms.TextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.BtnShowForm_KillProcess_Excel = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.LinkLabel_MyHomePage = New System.Windows.Forms.LinkLabel()
        Me.LblAssemblyCopyright = New System.Windows.Forms.Label()
        Me.LblAssemblyFileVersion = New System.Windows.Forms.Label()
        Me.LblAssemblyTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LblColumnInfo_Result_1_Memo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblLicenceMemo_0 = New System.Windows.Forms.Label()
        Me.LblLKey01 = New System.Windows.Forms.Label()
        Me.TxtLKey01 = New System.Windows.Forms.TextBox()
        Me.TxtLKey02 = New System.Windows.Forms.TextBox()
        Me.LblLKey02 = New System.Windows.Forms.Label()
        Me.BtnSaveLicence = New System.Windows.Forms.Button()
        Me.LblLicenceMemo_1 = New System.Windows.Forms.Label()
        Me.GrpReadPath_インボイス登録番号_XML.SuspendLayout()
        Me.GrpSearch_InvoiceNo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GrpSearchResult_Invoice.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpShoriKenList.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.PnlSearch_InvoiceNo.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PnlCheckExcel.SuspendLayout()
        Me.GrpCheckExcel_SheetInfo.SuspendLayout()
        Me.GrpSheetShitei.SuspendLayout()
        Me.GrpReadFile_CheckExcel_InvoiceNo.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpReadPath_インボイス登録番号_XML
        '
        Me.GrpReadPath_インボイス登録番号_XML.Controls.Add(Me.BtnDialog_ReadPath_インボイス登録番号_XML)
        Me.GrpReadPath_インボイス登録番号_XML.Controls.Add(Me.LinkLabel_Kokuzei)
        Me.GrpReadPath_インボイス登録番号_XML.Controls.Add(Me.TxtReadPath_インボイス登録番号_XML)
        Me.GrpReadPath_インボイス登録番号_XML.Location = New System.Drawing.Point(7, 22)
        Me.GrpReadPath_インボイス登録番号_XML.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpReadPath_インボイス登録番号_XML.Name = "GrpReadPath_インボイス登録番号_XML"
        Me.GrpReadPath_インボイス登録番号_XML.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpReadPath_インボイス登録番号_XML.Size = New System.Drawing.Size(770, 105)
        Me.GrpReadPath_インボイス登録番号_XML.TabIndex = 0
        Me.GrpReadPath_インボイス登録番号_XML.TabStop = False
        Me.GrpReadPath_インボイス登録番号_XML.Text = "インボイス登録番号（XML）保存場所"
        '
        'BtnDialog_ReadPath_インボイス登録番号_XML
        '
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.Location = New System.Drawing.Point(704, 20)
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.Name = "BtnDialog_ReadPath_インボイス登録番号_XML"
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.Size = New System.Drawing.Size(59, 28)
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.TabIndex = 1
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.Text = "参照"
        Me.BtnDialog_ReadPath_インボイス登録番号_XML.UseVisualStyleBackColor = True
        '
        'LinkLabel_Kokuzei
        '
        Me.LinkLabel_Kokuzei.AutoSize = True
        Me.LinkLabel_Kokuzei.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel_Kokuzei.Location = New System.Drawing.Point(32, 66)
        Me.LinkLabel_Kokuzei.Name = "LinkLabel_Kokuzei"
        Me.LinkLabel_Kokuzei.Size = New System.Drawing.Size(386, 16)
        Me.LinkLabel_Kokuzei.TabIndex = 11
        Me.LinkLabel_Kokuzei.TabStop = True
        Me.LinkLabel_Kokuzei.Text = "『インボイス登録番号のダウンロード（国税庁）』のページを開く"
        Me.LinkLabel_Kokuzei.VisitedLinkColor = System.Drawing.Color.DarkBlue
        '
        'TxtReadPath_インボイス登録番号_XML
        '
        Me.TxtReadPath_インボイス登録番号_XML.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReadPath_インボイス登録番号_XML.Location = New System.Drawing.Point(17, 23)
        Me.TxtReadPath_インボイス登録番号_XML.Name = "TxtReadPath_インボイス登録番号_XML"
        Me.TxtReadPath_インボイス登録番号_XML.Size = New System.Drawing.Size(681, 23)
        Me.TxtReadPath_インボイス登録番号_XML.TabIndex = 0
        '
        'GrpSearch_InvoiceNo
        '
        Me.GrpSearch_InvoiceNo.Controls.Add(Me.LblShoriTime_Search)
        Me.GrpSearch_InvoiceNo.Controls.Add(Me.TxtSearch_InvoiceNo)
        Me.GrpSearch_InvoiceNo.Controls.Add(Me.BtnSearch_InvoiceNo)
        Me.GrpSearch_InvoiceNo.Location = New System.Drawing.Point(22, 23)
        Me.GrpSearch_InvoiceNo.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpSearch_InvoiceNo.Name = "GrpSearch_InvoiceNo"
        Me.GrpSearch_InvoiceNo.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpSearch_InvoiceNo.Size = New System.Drawing.Size(595, 119)
        Me.GrpSearch_InvoiceNo.TabIndex = 1
        Me.GrpSearch_InvoiceNo.TabStop = False
        Me.GrpSearch_InvoiceNo.Text = "インボイス登録番号の検索"
        '
        'LblShoriTime_Search
        '
        Me.LblShoriTime_Search.AutoSize = True
        Me.LblShoriTime_Search.BackColor = System.Drawing.Color.Transparent
        Me.LblShoriTime_Search.Location = New System.Drawing.Point(430, 66)
        Me.LblShoriTime_Search.Name = "LblShoriTime_Search"
        Me.LblShoriTime_Search.Size = New System.Drawing.Size(87, 16)
        Me.LblShoriTime_Search.TabIndex = 2
        Me.LblShoriTime_Search.Text = "（検索時間）"
        '
        'TxtSearch_InvoiceNo
        '
        Me.TxtSearch_InvoiceNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSearch_InvoiceNo.Location = New System.Drawing.Point(17, 23)
        Me.TxtSearch_InvoiceNo.Name = "TxtSearch_InvoiceNo"
        Me.TxtSearch_InvoiceNo.Size = New System.Drawing.Size(552, 23)
        Me.TxtSearch_InvoiceNo.TabIndex = 0
        Me.TxtSearch_InvoiceNo.Text = "T1260001010491"
        '
        'BtnSearch_InvoiceNo
        '
        Me.BtnSearch_InvoiceNo.Location = New System.Drawing.Point(139, 52)
        Me.BtnSearch_InvoiceNo.Name = "BtnSearch_InvoiceNo"
        Me.BtnSearch_InvoiceNo.Size = New System.Drawing.Size(221, 44)
        Me.BtnSearch_InvoiceNo.TabIndex = 1
        Me.BtnSearch_InvoiceNo.Text = "インボイス番号の検索"
        Me.BtnSearch_InvoiceNo.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 542)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 45)
        Me.Panel1.TabIndex = 100
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(701, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(121, 45)
        Me.BtnClose.TabIndex = 0
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'LblShoriMessage1
        '
        Me.LblShoriMessage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblShoriMessage1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblShoriMessage1.Location = New System.Drawing.Point(0, 513)
        Me.LblShoriMessage1.Name = "LblShoriMessage1"
        Me.LblShoriMessage1.Size = New System.Drawing.Size(822, 29)
        Me.LblShoriMessage1.TabIndex = 91
        Me.LblShoriMessage1.Text = "（処理状況表示）"
        Me.LblShoriMessage1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpSearchResult_Invoice
        '
        Me.GrpSearchResult_Invoice.Controls.Add(Me.TxtSearchResult_Invoice)
        Me.GrpSearchResult_Invoice.Location = New System.Drawing.Point(7, 201)
        Me.GrpSearchResult_Invoice.Name = "GrpSearchResult_Invoice"
        Me.GrpSearchResult_Invoice.Size = New System.Drawing.Size(695, 234)
        Me.GrpSearchResult_Invoice.TabIndex = 2
        Me.GrpSearchResult_Invoice.TabStop = False
        Me.GrpSearchResult_Invoice.Text = "検索結果"
        '
        'TxtSearchResult_Invoice
        '
        Me.TxtSearchResult_Invoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtSearchResult_Invoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSearchResult_Invoice.Enabled = False
        Me.TxtSearchResult_Invoice.Location = New System.Drawing.Point(18, 22)
        Me.TxtSearchResult_Invoice.Multiline = True
        Me.TxtSearchResult_Invoice.Name = "TxtSearchResult_Invoice"
        Me.TxtSearchResult_Invoice.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtSearchResult_Invoice.Size = New System.Drawing.Size(599, 158)
        Me.TxtSearchResult_Invoice.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(799, 481)
        Me.TabControl1.TabIndex = 101
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GrpShoriKenList)
        Me.TabPage1.Controls.Add(Me.BtnMakeDataBase)
        Me.TabPage1.Controls.Add(Me.GrpReadPath_インボイス登録番号_XML)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(791, 451)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "①データベースの作成"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GrpShoriKenList
        '
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_47)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_46)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_45)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_44)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_43)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_42)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_41)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_40)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_39)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_38)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_37)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_36)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_35)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_34)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_33)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_32)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_31)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_30)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_29)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_28)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_27)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_26)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_25)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_24)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_23)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_22)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_21)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_20)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_19)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_18)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_17)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_16)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_15)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_14)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_13)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_12)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_11)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_10)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_09)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_08)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_07)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_06)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_05)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_04)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_03)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_02)
        Me.GrpShoriKenList.Controls.Add(Me.ChkKenCode_01)
        Me.GrpShoriKenList.Location = New System.Drawing.Point(6, 150)
        Me.GrpShoriKenList.Name = "GrpShoriKenList"
        Me.GrpShoriKenList.Size = New System.Drawing.Size(771, 231)
        Me.GrpShoriKenList.TabIndex = 2
        Me.GrpShoriKenList.TabStop = False
        Me.GrpShoriKenList.Text = "対象の都道府県（データが少ないほど検索スピードは上がります）"
        '
        'ChkKenCode_47
        '
        Me.ChkKenCode_47.AutoSize = True
        Me.ChkKenCode_47.Location = New System.Drawing.Point(630, 178)
        Me.ChkKenCode_47.Name = "ChkKenCode_47"
        Me.ChkKenCode_47.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_47.TabIndex = 47
        Me.ChkKenCode_47.Text = "47:沖縄県"
        Me.ChkKenCode_47.UseVisualStyleBackColor = True
        '
        'ChkKenCode_46
        '
        Me.ChkKenCode_46.AutoSize = True
        Me.ChkKenCode_46.Location = New System.Drawing.Point(630, 152)
        Me.ChkKenCode_46.Name = "ChkKenCode_46"
        Me.ChkKenCode_46.Size = New System.Drawing.Size(109, 20)
        Me.ChkKenCode_46.TabIndex = 46
        Me.ChkKenCode_46.Text = "46:鹿児島県"
        Me.ChkKenCode_46.UseVisualStyleBackColor = True
        '
        'ChkKenCode_45
        '
        Me.ChkKenCode_45.AutoSize = True
        Me.ChkKenCode_45.Location = New System.Drawing.Point(630, 126)
        Me.ChkKenCode_45.Name = "ChkKenCode_45"
        Me.ChkKenCode_45.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_45.TabIndex = 45
        Me.ChkKenCode_45.Text = "45:宮崎県"
        Me.ChkKenCode_45.UseVisualStyleBackColor = True
        '
        'ChkKenCode_44
        '
        Me.ChkKenCode_44.AutoSize = True
        Me.ChkKenCode_44.Location = New System.Drawing.Point(630, 100)
        Me.ChkKenCode_44.Name = "ChkKenCode_44"
        Me.ChkKenCode_44.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_44.TabIndex = 44
        Me.ChkKenCode_44.Text = "44:大分県"
        Me.ChkKenCode_44.UseVisualStyleBackColor = True
        '
        'ChkKenCode_43
        '
        Me.ChkKenCode_43.AutoSize = True
        Me.ChkKenCode_43.Location = New System.Drawing.Point(630, 74)
        Me.ChkKenCode_43.Name = "ChkKenCode_43"
        Me.ChkKenCode_43.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_43.TabIndex = 43
        Me.ChkKenCode_43.Text = "43:熊本県"
        Me.ChkKenCode_43.UseVisualStyleBackColor = True
        '
        'ChkKenCode_42
        '
        Me.ChkKenCode_42.AutoSize = True
        Me.ChkKenCode_42.Location = New System.Drawing.Point(630, 48)
        Me.ChkKenCode_42.Name = "ChkKenCode_42"
        Me.ChkKenCode_42.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_42.TabIndex = 42
        Me.ChkKenCode_42.Text = "42:長崎県"
        Me.ChkKenCode_42.UseVisualStyleBackColor = True
        '
        'ChkKenCode_41
        '
        Me.ChkKenCode_41.AutoSize = True
        Me.ChkKenCode_41.Location = New System.Drawing.Point(630, 22)
        Me.ChkKenCode_41.Name = "ChkKenCode_41"
        Me.ChkKenCode_41.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_41.TabIndex = 41
        Me.ChkKenCode_41.Text = "41:佐賀県"
        Me.ChkKenCode_41.UseVisualStyleBackColor = True
        '
        'ChkKenCode_40
        '
        Me.ChkKenCode_40.AutoSize = True
        Me.ChkKenCode_40.Location = New System.Drawing.Point(510, 204)
        Me.ChkKenCode_40.Name = "ChkKenCode_40"
        Me.ChkKenCode_40.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_40.TabIndex = 40
        Me.ChkKenCode_40.Text = "40:福岡県"
        Me.ChkKenCode_40.UseVisualStyleBackColor = True
        '
        'ChkKenCode_39
        '
        Me.ChkKenCode_39.AutoSize = True
        Me.ChkKenCode_39.Location = New System.Drawing.Point(510, 178)
        Me.ChkKenCode_39.Name = "ChkKenCode_39"
        Me.ChkKenCode_39.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_39.TabIndex = 39
        Me.ChkKenCode_39.Text = "39:高知県"
        Me.ChkKenCode_39.UseVisualStyleBackColor = True
        '
        'ChkKenCode_38
        '
        Me.ChkKenCode_38.AutoSize = True
        Me.ChkKenCode_38.Location = New System.Drawing.Point(510, 152)
        Me.ChkKenCode_38.Name = "ChkKenCode_38"
        Me.ChkKenCode_38.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_38.TabIndex = 38
        Me.ChkKenCode_38.Text = "38:愛媛県"
        Me.ChkKenCode_38.UseVisualStyleBackColor = True
        '
        'ChkKenCode_37
        '
        Me.ChkKenCode_37.AutoSize = True
        Me.ChkKenCode_37.Location = New System.Drawing.Point(510, 126)
        Me.ChkKenCode_37.Name = "ChkKenCode_37"
        Me.ChkKenCode_37.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_37.TabIndex = 37
        Me.ChkKenCode_37.Text = "37:香川県"
        Me.ChkKenCode_37.UseVisualStyleBackColor = True
        '
        'ChkKenCode_36
        '
        Me.ChkKenCode_36.AutoSize = True
        Me.ChkKenCode_36.Location = New System.Drawing.Point(510, 100)
        Me.ChkKenCode_36.Name = "ChkKenCode_36"
        Me.ChkKenCode_36.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_36.TabIndex = 36
        Me.ChkKenCode_36.Text = "36:徳島県"
        Me.ChkKenCode_36.UseVisualStyleBackColor = True
        '
        'ChkKenCode_35
        '
        Me.ChkKenCode_35.AutoSize = True
        Me.ChkKenCode_35.Location = New System.Drawing.Point(510, 74)
        Me.ChkKenCode_35.Name = "ChkKenCode_35"
        Me.ChkKenCode_35.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_35.TabIndex = 35
        Me.ChkKenCode_35.Text = "35:山口県"
        Me.ChkKenCode_35.UseVisualStyleBackColor = True
        '
        'ChkKenCode_34
        '
        Me.ChkKenCode_34.AutoSize = True
        Me.ChkKenCode_34.Location = New System.Drawing.Point(510, 48)
        Me.ChkKenCode_34.Name = "ChkKenCode_34"
        Me.ChkKenCode_34.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_34.TabIndex = 34
        Me.ChkKenCode_34.Text = "34:広島県"
        Me.ChkKenCode_34.UseVisualStyleBackColor = True
        '
        'ChkKenCode_33
        '
        Me.ChkKenCode_33.AutoSize = True
        Me.ChkKenCode_33.Location = New System.Drawing.Point(510, 22)
        Me.ChkKenCode_33.Name = "ChkKenCode_33"
        Me.ChkKenCode_33.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_33.TabIndex = 33
        Me.ChkKenCode_33.Text = "33:岡山県"
        Me.ChkKenCode_33.UseVisualStyleBackColor = True
        '
        'ChkKenCode_32
        '
        Me.ChkKenCode_32.AutoSize = True
        Me.ChkKenCode_32.Location = New System.Drawing.Point(390, 204)
        Me.ChkKenCode_32.Name = "ChkKenCode_32"
        Me.ChkKenCode_32.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_32.TabIndex = 32
        Me.ChkKenCode_32.Text = "32:島根県"
        Me.ChkKenCode_32.UseVisualStyleBackColor = True
        '
        'ChkKenCode_31
        '
        Me.ChkKenCode_31.AutoSize = True
        Me.ChkKenCode_31.Location = New System.Drawing.Point(390, 178)
        Me.ChkKenCode_31.Name = "ChkKenCode_31"
        Me.ChkKenCode_31.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_31.TabIndex = 31
        Me.ChkKenCode_31.Text = "31:鳥取県"
        Me.ChkKenCode_31.UseVisualStyleBackColor = True
        '
        'ChkKenCode_30
        '
        Me.ChkKenCode_30.AutoSize = True
        Me.ChkKenCode_30.Location = New System.Drawing.Point(390, 152)
        Me.ChkKenCode_30.Name = "ChkKenCode_30"
        Me.ChkKenCode_30.Size = New System.Drawing.Size(109, 20)
        Me.ChkKenCode_30.TabIndex = 30
        Me.ChkKenCode_30.Text = "30:和歌山県"
        Me.ChkKenCode_30.UseVisualStyleBackColor = True
        '
        'ChkKenCode_29
        '
        Me.ChkKenCode_29.AutoSize = True
        Me.ChkKenCode_29.Location = New System.Drawing.Point(390, 126)
        Me.ChkKenCode_29.Name = "ChkKenCode_29"
        Me.ChkKenCode_29.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_29.TabIndex = 29
        Me.ChkKenCode_29.Text = "29:奈良県"
        Me.ChkKenCode_29.UseVisualStyleBackColor = True
        '
        'ChkKenCode_28
        '
        Me.ChkKenCode_28.AutoSize = True
        Me.ChkKenCode_28.Location = New System.Drawing.Point(390, 100)
        Me.ChkKenCode_28.Name = "ChkKenCode_28"
        Me.ChkKenCode_28.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_28.TabIndex = 28
        Me.ChkKenCode_28.Text = "28:兵庫県"
        Me.ChkKenCode_28.UseVisualStyleBackColor = True
        '
        'ChkKenCode_27
        '
        Me.ChkKenCode_27.AutoSize = True
        Me.ChkKenCode_27.Location = New System.Drawing.Point(390, 74)
        Me.ChkKenCode_27.Name = "ChkKenCode_27"
        Me.ChkKenCode_27.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_27.TabIndex = 27
        Me.ChkKenCode_27.Text = "27:大阪府"
        Me.ChkKenCode_27.UseVisualStyleBackColor = True
        '
        'ChkKenCode_26
        '
        Me.ChkKenCode_26.AutoSize = True
        Me.ChkKenCode_26.Location = New System.Drawing.Point(390, 48)
        Me.ChkKenCode_26.Name = "ChkKenCode_26"
        Me.ChkKenCode_26.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_26.TabIndex = 26
        Me.ChkKenCode_26.Text = "26:京都府"
        Me.ChkKenCode_26.UseVisualStyleBackColor = True
        '
        'ChkKenCode_25
        '
        Me.ChkKenCode_25.AutoSize = True
        Me.ChkKenCode_25.Location = New System.Drawing.Point(390, 22)
        Me.ChkKenCode_25.Name = "ChkKenCode_25"
        Me.ChkKenCode_25.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_25.TabIndex = 25
        Me.ChkKenCode_25.Text = "25:滋賀県"
        Me.ChkKenCode_25.UseVisualStyleBackColor = True
        '
        'ChkKenCode_24
        '
        Me.ChkKenCode_24.AutoSize = True
        Me.ChkKenCode_24.Location = New System.Drawing.Point(270, 204)
        Me.ChkKenCode_24.Name = "ChkKenCode_24"
        Me.ChkKenCode_24.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_24.TabIndex = 24
        Me.ChkKenCode_24.Text = "24:三重県"
        Me.ChkKenCode_24.UseVisualStyleBackColor = True
        '
        'ChkKenCode_23
        '
        Me.ChkKenCode_23.AutoSize = True
        Me.ChkKenCode_23.Location = New System.Drawing.Point(270, 178)
        Me.ChkKenCode_23.Name = "ChkKenCode_23"
        Me.ChkKenCode_23.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_23.TabIndex = 23
        Me.ChkKenCode_23.Text = "23:愛知県"
        Me.ChkKenCode_23.UseVisualStyleBackColor = True
        '
        'ChkKenCode_22
        '
        Me.ChkKenCode_22.AutoSize = True
        Me.ChkKenCode_22.Location = New System.Drawing.Point(270, 152)
        Me.ChkKenCode_22.Name = "ChkKenCode_22"
        Me.ChkKenCode_22.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_22.TabIndex = 22
        Me.ChkKenCode_22.Text = "22:静岡県"
        Me.ChkKenCode_22.UseVisualStyleBackColor = True
        '
        'ChkKenCode_21
        '
        Me.ChkKenCode_21.AutoSize = True
        Me.ChkKenCode_21.Location = New System.Drawing.Point(270, 126)
        Me.ChkKenCode_21.Name = "ChkKenCode_21"
        Me.ChkKenCode_21.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_21.TabIndex = 21
        Me.ChkKenCode_21.Text = "21:岐阜県"
        Me.ChkKenCode_21.UseVisualStyleBackColor = True
        '
        'ChkKenCode_20
        '
        Me.ChkKenCode_20.AutoSize = True
        Me.ChkKenCode_20.Location = New System.Drawing.Point(270, 100)
        Me.ChkKenCode_20.Name = "ChkKenCode_20"
        Me.ChkKenCode_20.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_20.TabIndex = 20
        Me.ChkKenCode_20.Text = "20:長野県"
        Me.ChkKenCode_20.UseVisualStyleBackColor = True
        '
        'ChkKenCode_19
        '
        Me.ChkKenCode_19.AutoSize = True
        Me.ChkKenCode_19.Location = New System.Drawing.Point(270, 74)
        Me.ChkKenCode_19.Name = "ChkKenCode_19"
        Me.ChkKenCode_19.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_19.TabIndex = 19
        Me.ChkKenCode_19.Text = "19:山梨県"
        Me.ChkKenCode_19.UseVisualStyleBackColor = True
        '
        'ChkKenCode_18
        '
        Me.ChkKenCode_18.AutoSize = True
        Me.ChkKenCode_18.Location = New System.Drawing.Point(270, 48)
        Me.ChkKenCode_18.Name = "ChkKenCode_18"
        Me.ChkKenCode_18.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_18.TabIndex = 18
        Me.ChkKenCode_18.Text = "18:福井県"
        Me.ChkKenCode_18.UseVisualStyleBackColor = True
        '
        'ChkKenCode_17
        '
        Me.ChkKenCode_17.AutoSize = True
        Me.ChkKenCode_17.Location = New System.Drawing.Point(270, 22)
        Me.ChkKenCode_17.Name = "ChkKenCode_17"
        Me.ChkKenCode_17.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_17.TabIndex = 17
        Me.ChkKenCode_17.Text = "17:石川県"
        Me.ChkKenCode_17.UseVisualStyleBackColor = True
        '
        'ChkKenCode_16
        '
        Me.ChkKenCode_16.AutoSize = True
        Me.ChkKenCode_16.Location = New System.Drawing.Point(150, 204)
        Me.ChkKenCode_16.Name = "ChkKenCode_16"
        Me.ChkKenCode_16.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_16.TabIndex = 16
        Me.ChkKenCode_16.Text = "16:富山県"
        Me.ChkKenCode_16.UseVisualStyleBackColor = True
        '
        'ChkKenCode_15
        '
        Me.ChkKenCode_15.AutoSize = True
        Me.ChkKenCode_15.Location = New System.Drawing.Point(150, 178)
        Me.ChkKenCode_15.Name = "ChkKenCode_15"
        Me.ChkKenCode_15.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_15.TabIndex = 15
        Me.ChkKenCode_15.Text = "15:新潟県"
        Me.ChkKenCode_15.UseVisualStyleBackColor = True
        '
        'ChkKenCode_14
        '
        Me.ChkKenCode_14.AutoSize = True
        Me.ChkKenCode_14.Location = New System.Drawing.Point(150, 152)
        Me.ChkKenCode_14.Name = "ChkKenCode_14"
        Me.ChkKenCode_14.Size = New System.Drawing.Size(109, 20)
        Me.ChkKenCode_14.TabIndex = 14
        Me.ChkKenCode_14.Text = "14:神奈川県"
        Me.ChkKenCode_14.UseVisualStyleBackColor = True
        '
        'ChkKenCode_13
        '
        Me.ChkKenCode_13.AutoSize = True
        Me.ChkKenCode_13.Location = New System.Drawing.Point(150, 126)
        Me.ChkKenCode_13.Name = "ChkKenCode_13"
        Me.ChkKenCode_13.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_13.TabIndex = 13
        Me.ChkKenCode_13.Text = "13:東京都"
        Me.ChkKenCode_13.UseVisualStyleBackColor = True
        '
        'ChkKenCode_12
        '
        Me.ChkKenCode_12.AutoSize = True
        Me.ChkKenCode_12.Location = New System.Drawing.Point(150, 100)
        Me.ChkKenCode_12.Name = "ChkKenCode_12"
        Me.ChkKenCode_12.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_12.TabIndex = 12
        Me.ChkKenCode_12.Text = "12:千葉県"
        Me.ChkKenCode_12.UseVisualStyleBackColor = True
        '
        'ChkKenCode_11
        '
        Me.ChkKenCode_11.AutoSize = True
        Me.ChkKenCode_11.Location = New System.Drawing.Point(150, 74)
        Me.ChkKenCode_11.Name = "ChkKenCode_11"
        Me.ChkKenCode_11.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_11.TabIndex = 11
        Me.ChkKenCode_11.Text = "11:埼玉県"
        Me.ChkKenCode_11.UseVisualStyleBackColor = True
        '
        'ChkKenCode_10
        '
        Me.ChkKenCode_10.AutoSize = True
        Me.ChkKenCode_10.Location = New System.Drawing.Point(150, 48)
        Me.ChkKenCode_10.Name = "ChkKenCode_10"
        Me.ChkKenCode_10.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_10.TabIndex = 10
        Me.ChkKenCode_10.Text = "10:群馬県"
        Me.ChkKenCode_10.UseVisualStyleBackColor = True
        '
        'ChkKenCode_09
        '
        Me.ChkKenCode_09.AutoSize = True
        Me.ChkKenCode_09.Location = New System.Drawing.Point(150, 22)
        Me.ChkKenCode_09.Name = "ChkKenCode_09"
        Me.ChkKenCode_09.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_09.TabIndex = 9
        Me.ChkKenCode_09.Text = "09:栃木県"
        Me.ChkKenCode_09.UseVisualStyleBackColor = True
        '
        'ChkKenCode_08
        '
        Me.ChkKenCode_08.AutoSize = True
        Me.ChkKenCode_08.Location = New System.Drawing.Point(30, 204)
        Me.ChkKenCode_08.Name = "ChkKenCode_08"
        Me.ChkKenCode_08.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_08.TabIndex = 8
        Me.ChkKenCode_08.Text = "08:茨城県"
        Me.ChkKenCode_08.UseVisualStyleBackColor = True
        '
        'ChkKenCode_07
        '
        Me.ChkKenCode_07.AutoSize = True
        Me.ChkKenCode_07.Location = New System.Drawing.Point(30, 178)
        Me.ChkKenCode_07.Name = "ChkKenCode_07"
        Me.ChkKenCode_07.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_07.TabIndex = 7
        Me.ChkKenCode_07.Text = "07:福島県"
        Me.ChkKenCode_07.UseVisualStyleBackColor = True
        '
        'ChkKenCode_06
        '
        Me.ChkKenCode_06.AutoSize = True
        Me.ChkKenCode_06.Location = New System.Drawing.Point(30, 152)
        Me.ChkKenCode_06.Name = "ChkKenCode_06"
        Me.ChkKenCode_06.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_06.TabIndex = 6
        Me.ChkKenCode_06.Text = "06:山形県"
        Me.ChkKenCode_06.UseVisualStyleBackColor = True
        '
        'ChkKenCode_05
        '
        Me.ChkKenCode_05.AutoSize = True
        Me.ChkKenCode_05.Location = New System.Drawing.Point(30, 126)
        Me.ChkKenCode_05.Name = "ChkKenCode_05"
        Me.ChkKenCode_05.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_05.TabIndex = 5
        Me.ChkKenCode_05.Text = "05:秋田県"
        Me.ChkKenCode_05.UseVisualStyleBackColor = True
        '
        'ChkKenCode_04
        '
        Me.ChkKenCode_04.AutoSize = True
        Me.ChkKenCode_04.Location = New System.Drawing.Point(30, 100)
        Me.ChkKenCode_04.Name = "ChkKenCode_04"
        Me.ChkKenCode_04.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_04.TabIndex = 4
        Me.ChkKenCode_04.Text = "04:宮城県"
        Me.ChkKenCode_04.UseVisualStyleBackColor = True
        '
        'ChkKenCode_03
        '
        Me.ChkKenCode_03.AutoSize = True
        Me.ChkKenCode_03.Location = New System.Drawing.Point(30, 74)
        Me.ChkKenCode_03.Name = "ChkKenCode_03"
        Me.ChkKenCode_03.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_03.TabIndex = 3
        Me.ChkKenCode_03.Text = "03:岩手県"
        Me.ChkKenCode_03.UseVisualStyleBackColor = True
        '
        'ChkKenCode_02
        '
        Me.ChkKenCode_02.AutoSize = True
        Me.ChkKenCode_02.Location = New System.Drawing.Point(30, 48)
        Me.ChkKenCode_02.Name = "ChkKenCode_02"
        Me.ChkKenCode_02.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_02.TabIndex = 2
        Me.ChkKenCode_02.Text = "02:青森県"
        Me.ChkKenCode_02.UseVisualStyleBackColor = True
        '
        'ChkKenCode_01
        '
        Me.ChkKenCode_01.AutoSize = True
        Me.ChkKenCode_01.Location = New System.Drawing.Point(30, 22)
        Me.ChkKenCode_01.Name = "ChkKenCode_01"
        Me.ChkKenCode_01.Size = New System.Drawing.Size(93, 20)
        Me.ChkKenCode_01.TabIndex = 1
        Me.ChkKenCode_01.Text = "01:北海道"
        Me.ChkKenCode_01.UseVisualStyleBackColor = True
        '
        'BtnMakeDataBase
        '
        Me.BtnMakeDataBase.Location = New System.Drawing.Point(265, 387)
        Me.BtnMakeDataBase.Name = "BtnMakeDataBase"
        Me.BtnMakeDataBase.Size = New System.Drawing.Size(210, 58)
        Me.BtnMakeDataBase.TabIndex = 1
        Me.BtnMakeDataBase.Text = "データベース作成開始"
        Me.BtnMakeDataBase.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GrpSearchResult_Invoice)
        Me.TabPage2.Controls.Add(Me.PnlSearch_InvoiceNo)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(791, 451)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "②インボイス番号検索"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'PnlSearch_InvoiceNo
        '
        Me.PnlSearch_InvoiceNo.Controls.Add(Me.GrpSearch_InvoiceNo)
        Me.PnlSearch_InvoiceNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlSearch_InvoiceNo.Location = New System.Drawing.Point(3, 3)
        Me.PnlSearch_InvoiceNo.Name = "PnlSearch_InvoiceNo"
        Me.PnlSearch_InvoiceNo.Size = New System.Drawing.Size(785, 173)
        Me.PnlSearch_InvoiceNo.TabIndex = 3
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.BtnCheckExcel)
        Me.TabPage3.Controls.Add(Me.PnlCheckExcel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(791, 451)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "③エクセルチェック"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'BtnCheckExcel
        '
        Me.BtnCheckExcel.Location = New System.Drawing.Point(259, 294)
        Me.BtnCheckExcel.Name = "BtnCheckExcel"
        Me.BtnCheckExcel.Size = New System.Drawing.Size(210, 58)
        Me.BtnCheckExcel.TabIndex = 3
        Me.BtnCheckExcel.Text = "エクセル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "チェック開始"
        Me.BtnCheckExcel.UseVisualStyleBackColor = True
        '
        'PnlCheckExcel
        '
        Me.PnlCheckExcel.Controls.Add(Me.GrpCheckExcel_SheetInfo)
        Me.PnlCheckExcel.Controls.Add(Me.GrpReadFile_CheckExcel_InvoiceNo)
        Me.PnlCheckExcel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlCheckExcel.Location = New System.Drawing.Point(0, 0)
        Me.PnlCheckExcel.Name = "PnlCheckExcel"
        Me.PnlCheckExcel.Size = New System.Drawing.Size(791, 263)
        Me.PnlCheckExcel.TabIndex = 2
        '
        'GrpCheckExcel_SheetInfo
        '
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.LblColumnInfo_Result_1_Memo)
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.GrpSheetShitei)
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.CmbColumnInfo_Result_1)
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.LblColumnInfo_Result_1)
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.CmbColumnInfo_InvoiceNo)
        Me.GrpCheckExcel_SheetInfo.Controls.Add(Me.LblColumnInfo_InvoiceNo)
        Me.GrpCheckExcel_SheetInfo.Location = New System.Drawing.Point(10, 81)
        Me.GrpCheckExcel_SheetInfo.Name = "GrpCheckExcel_SheetInfo"
        Me.GrpCheckExcel_SheetInfo.Size = New System.Drawing.Size(760, 179)
        Me.GrpCheckExcel_SheetInfo.TabIndex = 1
        Me.GrpCheckExcel_SheetInfo.TabStop = False
        Me.GrpCheckExcel_SheetInfo.Text = "列情報（エクセル内情報）"
        '
        'GrpSheetShitei
        '
        Me.GrpSheetShitei.Controls.Add(Me.TxtSheetShitei_SheetName_2)
        Me.GrpSheetShitei.Controls.Add(Me.TxtSheetShitei_SheetName_1)
        Me.GrpSheetShitei.Controls.Add(Me.TxtSheetShitei_SheetName_0)
        Me.GrpSheetShitei.Controls.Add(Me.RdoSheetShitei_Target)
        Me.GrpSheetShitei.Controls.Add(Me.RdoSheetShitei_Defalt)
        Me.GrpSheetShitei.Location = New System.Drawing.Point(15, 54)
        Me.GrpSheetShitei.Name = "GrpSheetShitei"
        Me.GrpSheetShitei.Size = New System.Drawing.Size(606, 119)
        Me.GrpSheetShitei.TabIndex = 4
        Me.GrpSheetShitei.TabStop = False
        Me.GrpSheetShitei.Text = "シートの指定"
        '
        'TxtSheetShitei_SheetName_2
        '
        Me.TxtSheetShitei_SheetName_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSheetShitei_SheetName_2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSheetShitei_SheetName_2.Location = New System.Drawing.Point(378, 84)
        Me.TxtSheetShitei_SheetName_2.Name = "TxtSheetShitei_SheetName_2"
        Me.TxtSheetShitei_SheetName_2.Size = New System.Drawing.Size(147, 23)
        Me.TxtSheetShitei_SheetName_2.TabIndex = 13
        '
        'TxtSheetShitei_SheetName_1
        '
        Me.TxtSheetShitei_SheetName_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSheetShitei_SheetName_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSheetShitei_SheetName_1.Location = New System.Drawing.Point(378, 55)
        Me.TxtSheetShitei_SheetName_1.Name = "TxtSheetShitei_SheetName_1"
        Me.TxtSheetShitei_SheetName_1.Size = New System.Drawing.Size(147, 23)
        Me.TxtSheetShitei_SheetName_1.TabIndex = 12
        '
        'TxtSheetShitei_SheetName_0
        '
        Me.TxtSheetShitei_SheetName_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSheetShitei_SheetName_0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSheetShitei_SheetName_0.Location = New System.Drawing.Point(378, 26)
        Me.TxtSheetShitei_SheetName_0.Name = "TxtSheetShitei_SheetName_0"
        Me.TxtSheetShitei_SheetName_0.Size = New System.Drawing.Size(147, 23)
        Me.TxtSheetShitei_SheetName_0.TabIndex = 11
        '
        'RdoSheetShitei_Target
        '
        Me.RdoSheetShitei_Target.AutoSize = True
        Me.RdoSheetShitei_Target.Location = New System.Drawing.Point(236, 26)
        Me.RdoSheetShitei_Target.Name = "RdoSheetShitei_Target"
        Me.RdoSheetShitei_Target.Size = New System.Drawing.Size(122, 20)
        Me.RdoSheetShitei_Target.TabIndex = 1
        Me.RdoSheetShitei_Target.TabStop = True
        Me.RdoSheetShitei_Target.Text = "シート名を指定"
        Me.RdoSheetShitei_Target.UseVisualStyleBackColor = True
        '
        'RdoSheetShitei_Defalt
        '
        Me.RdoSheetShitei_Defalt.AutoSize = True
        Me.RdoSheetShitei_Defalt.Location = New System.Drawing.Point(25, 24)
        Me.RdoSheetShitei_Defalt.Name = "RdoSheetShitei_Defalt"
        Me.RdoSheetShitei_Defalt.Size = New System.Drawing.Size(123, 20)
        Me.RdoSheetShitei_Defalt.TabIndex = 0
        Me.RdoSheetShitei_Defalt.TabStop = True
        Me.RdoSheetShitei_Defalt.Text = "一番左のシート"
        Me.RdoSheetShitei_Defalt.UseVisualStyleBackColor = True
        '
        'CmbColumnInfo_Result_1
        '
        Me.CmbColumnInfo_Result_1.FormattingEnabled = True
        Me.CmbColumnInfo_Result_1.Location = New System.Drawing.Point(488, 19)
        Me.CmbColumnInfo_Result_1.Name = "CmbColumnInfo_Result_1"
        Me.CmbColumnInfo_Result_1.Size = New System.Drawing.Size(80, 24)
        Me.CmbColumnInfo_Result_1.TabIndex = 3
        '
        'LblColumnInfo_Result_1
        '
        Me.LblColumnInfo_Result_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblColumnInfo_Result_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblColumnInfo_Result_1.Location = New System.Drawing.Point(322, 19)
        Me.LblColumnInfo_Result_1.Name = "LblColumnInfo_Result_1"
        Me.LblColumnInfo_Result_1.Size = New System.Drawing.Size(160, 24)
        Me.LblColumnInfo_Result_1.TabIndex = 2
        Me.LblColumnInfo_Result_1.Text = "結果書込みの列"
        Me.LblColumnInfo_Result_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmbColumnInfo_InvoiceNo
        '
        Me.CmbColumnInfo_InvoiceNo.FormattingEnabled = True
        Me.CmbColumnInfo_InvoiceNo.Location = New System.Drawing.Point(181, 19)
        Me.CmbColumnInfo_InvoiceNo.Name = "CmbColumnInfo_InvoiceNo"
        Me.CmbColumnInfo_InvoiceNo.Size = New System.Drawing.Size(80, 24)
        Me.CmbColumnInfo_InvoiceNo.TabIndex = 1
        '
        'LblColumnInfo_InvoiceNo
        '
        Me.LblColumnInfo_InvoiceNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LblColumnInfo_InvoiceNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblColumnInfo_InvoiceNo.Location = New System.Drawing.Point(15, 19)
        Me.LblColumnInfo_InvoiceNo.Name = "LblColumnInfo_InvoiceNo"
        Me.LblColumnInfo_InvoiceNo.Size = New System.Drawing.Size(160, 24)
        Me.LblColumnInfo_InvoiceNo.TabIndex = 0
        Me.LblColumnInfo_InvoiceNo.Text = "インボイス番号の列"
        Me.LblColumnInfo_InvoiceNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpReadFile_CheckExcel_InvoiceNo
        '
        Me.GrpReadFile_CheckExcel_InvoiceNo.Controls.Add(Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo)
        Me.GrpReadFile_CheckExcel_InvoiceNo.Controls.Add(Me.TxtReadFile_CheckExcel_InvoiceNo)
        Me.GrpReadFile_CheckExcel_InvoiceNo.Location = New System.Drawing.Point(10, 12)
        Me.GrpReadFile_CheckExcel_InvoiceNo.Name = "GrpReadFile_CheckExcel_InvoiceNo"
        Me.GrpReadFile_CheckExcel_InvoiceNo.Size = New System.Drawing.Size(760, 63)
        Me.GrpReadFile_CheckExcel_InvoiceNo.TabIndex = 0
        Me.GrpReadFile_CheckExcel_InvoiceNo.TabStop = False
        Me.GrpReadFile_CheckExcel_InvoiceNo.Text = "読込ファイルの指定"
        '
        'BtnDialog_ReadFile_CheckExcel_InvoiceNo
        '
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.Location = New System.Drawing.Point(695, 21)
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.Name = "BtnDialog_ReadFile_CheckExcel_InvoiceNo"
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.Size = New System.Drawing.Size(59, 28)
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.TabIndex = 3
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.Text = "参照"
        Me.BtnDialog_ReadFile_CheckExcel_InvoiceNo.UseVisualStyleBackColor = True
        '
        'TxtReadFile_CheckExcel_InvoiceNo
        '
        Me.TxtReadFile_CheckExcel_InvoiceNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReadFile_CheckExcel_InvoiceNo.Location = New System.Drawing.Point(6, 24)
        Me.TxtReadFile_CheckExcel_InvoiceNo.Name = "TxtReadFile_CheckExcel_InvoiceNo"
        Me.TxtReadFile_CheckExcel_InvoiceNo.Size = New System.Drawing.Size(683, 23)
        Me.TxtReadFile_CheckExcel_InvoiceNo.TabIndex = 2
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.BtnShowForm_KillProcess_Excel)
        Me.TabPage8.Location = New System.Drawing.Point(4, 26)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(791, 451)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "⑧その他"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'BtnShowForm_KillProcess_Excel
        '
        Me.BtnShowForm_KillProcess_Excel.Location = New System.Drawing.Point(257, 60)
        Me.BtnShowForm_KillProcess_Excel.Name = "BtnShowForm_KillProcess_Excel"
        Me.BtnShowForm_KillProcess_Excel.Size = New System.Drawing.Size(210, 58)
        Me.BtnShowForm_KillProcess_Excel.TabIndex = 2
        Me.BtnShowForm_KillProcess_Excel.Text = "エクセル開放" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "画面表示"
        Me.BtnShowForm_KillProcess_Excel.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox1)
        Me.TabPage9.Controls.Add(Me.LinkLabel_MyHomePage)
        Me.TabPage9.Controls.Add(Me.LblAssemblyCopyright)
        Me.TabPage9.Controls.Add(Me.LblAssemblyFileVersion)
        Me.TabPage9.Controls.Add(Me.LblAssemblyTitle)
        Me.TabPage9.Location = New System.Drawing.Point(4, 26)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(791, 451)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = "⑨アプリ情報"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'LinkLabel_MyHomePage
        '
        Me.LinkLabel_MyHomePage.AutoSize = True
        Me.LinkLabel_MyHomePage.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel_MyHomePage.Location = New System.Drawing.Point(25, 140)
        Me.LinkLabel_MyHomePage.Name = "LinkLabel_MyHomePage"
        Me.LinkLabel_MyHomePage.Size = New System.Drawing.Size(121, 16)
        Me.LinkLabel_MyHomePage.TabIndex = 13
        Me.LinkLabel_MyHomePage.TabStop = True
        Me.LinkLabel_MyHomePage.Text = "ホームページを開く"
        Me.LinkLabel_MyHomePage.VisitedLinkColor = System.Drawing.Color.DarkBlue
        '
        'LblAssemblyCopyright
        '
        Me.LblAssemblyCopyright.AutoSize = True
        Me.LblAssemblyCopyright.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblAssemblyCopyright.Location = New System.Drawing.Point(25, 90)
        Me.LblAssemblyCopyright.Name = "LblAssemblyCopyright"
        Me.LblAssemblyCopyright.Size = New System.Drawing.Size(374, 13)
        Me.LblAssemblyCopyright.TabIndex = 11
        Me.LblAssemblyCopyright.Text = "Copyright ©  2024 Cyrotia System Co.,Ltd. All Rights Reserved."
        Me.LblAssemblyCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblAssemblyFileVersion
        '
        Me.LblAssemblyFileVersion.AutoSize = True
        Me.LblAssemblyFileVersion.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblAssemblyFileVersion.ForeColor = System.Drawing.Color.Navy
        Me.LblAssemblyFileVersion.Location = New System.Drawing.Point(91, 58)
        Me.LblAssemblyFileVersion.Name = "LblAssemblyFileVersion"
        Me.LblAssemblyFileVersion.Size = New System.Drawing.Size(105, 16)
        Me.LblAssemblyFileVersion.TabIndex = 10
        Me.LblAssemblyFileVersion.Text = "Version 1.0.0"
        Me.LblAssemblyFileVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblAssemblyTitle
        '
        Me.LblAssemblyTitle.AutoSize = True
        Me.LblAssemblyTitle.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblAssemblyTitle.Location = New System.Drawing.Point(23, 21)
        Me.LblAssemblyTitle.Name = "LblAssemblyTitle"
        Me.LblAssemblyTitle.Size = New System.Drawing.Size(206, 27)
        Me.LblAssemblyTitle.TabIndex = 8
        Me.LblAssemblyTitle.Text = "○○○○システム"
        Me.LblAssemblyTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        '
        'LblColumnInfo_Result_1_Memo
        '
        Me.LblColumnInfo_Result_1_Memo.BackColor = System.Drawing.Color.Transparent
        Me.LblColumnInfo_Result_1_Memo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblColumnInfo_Result_1_Memo.Location = New System.Drawing.Point(574, 18)
        Me.LblColumnInfo_Result_1_Memo.Name = "LblColumnInfo_Result_1_Memo"
        Me.LblColumnInfo_Result_1_Memo.Size = New System.Drawing.Size(160, 24)
        Me.LblColumnInfo_Result_1_Memo.TabIndex = 5
        Me.LblColumnInfo_Result_1_Memo.Text = "から５列分使用"
        Me.LblColumnInfo_Result_1_Memo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblLicenceMemo_1)
        Me.GroupBox1.Controls.Add(Me.BtnSaveLicence)
        Me.GroupBox1.Controls.Add(Me.TxtLKey02)
        Me.GroupBox1.Controls.Add(Me.LblLKey02)
        Me.GroupBox1.Controls.Add(Me.TxtLKey01)
        Me.GroupBox1.Controls.Add(Me.LblLKey01)
        Me.GroupBox1.Controls.Add(Me.LblLicenceMemo_0)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 190)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(724, 220)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "登録ライセンス"
        '
        'LblLicenceMemo_0
        '
        Me.LblLicenceMemo_0.AutoSize = True
        Me.LblLicenceMemo_0.ForeColor = System.Drawing.Color.Maroon
        Me.LblLicenceMemo_0.Location = New System.Drawing.Point(23, 19)
        Me.LblLicenceMemo_0.Name = "LblLicenceMemo_0"
        Me.LblLicenceMemo_0.Size = New System.Drawing.Size(292, 48)
        Me.LblLicenceMemo_0.TabIndex = 0
        Me.LblLicenceMemo_0.Text = "本プログラムは、ライセンス認証が必要です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１台のＰＣごとで、ライセンスが必要となります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "試用期間は、２１日となっております。"
        '
        'LblLKey01
        '
        Me.LblLKey01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblLKey01.Location = New System.Drawing.Point(26, 91)
        Me.LblLKey01.Name = "LblLKey01"
        Me.LblLKey01.Size = New System.Drawing.Size(120, 23)
        Me.LblLKey01.TabIndex = 1
        Me.LblLKey01.Text = "ライセンスキー１"
        Me.LblLKey01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtLKey01
        '
        Me.TxtLKey01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLKey01.Location = New System.Drawing.Point(152, 91)
        Me.TxtLKey01.Name = "TxtLKey01"
        Me.TxtLKey01.Size = New System.Drawing.Size(330, 23)
        Me.TxtLKey01.TabIndex = 2
        '
        'TxtLKey02
        '
        Me.TxtLKey02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtLKey02.Location = New System.Drawing.Point(152, 124)
        Me.TxtLKey02.Name = "TxtLKey02"
        Me.TxtLKey02.Size = New System.Drawing.Size(330, 23)
        Me.TxtLKey02.TabIndex = 4
        '
        'LblLKey02
        '
        Me.LblLKey02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblLKey02.Location = New System.Drawing.Point(26, 124)
        Me.LblLKey02.Name = "LblLKey02"
        Me.LblLKey02.Size = New System.Drawing.Size(120, 23)
        Me.LblLKey02.TabIndex = 3
        Me.LblLKey02.Text = "ライセンスキー２"
        Me.LblLKey02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSaveLicence
        '
        Me.BtnSaveLicence.Location = New System.Drawing.Point(525, 91)
        Me.BtnSaveLicence.Name = "BtnSaveLicence"
        Me.BtnSaveLicence.Size = New System.Drawing.Size(98, 41)
        Me.BtnSaveLicence.TabIndex = 5
        Me.BtnSaveLicence.Text = "Licence" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "登録"
        Me.BtnSaveLicence.UseVisualStyleBackColor = True
        '
        'LblLicenceMemo_1
        '
        Me.LblLicenceMemo_1.AutoSize = True
        Me.LblLicenceMemo_1.ForeColor = System.Drawing.Color.Maroon
        Me.LblLicenceMemo_1.Location = New System.Drawing.Point(74, 159)
        Me.LblLicenceMemo_1.Name = "LblLicenceMemo_1"
        Me.LblLicenceMemo_1.Size = New System.Drawing.Size(384, 16)
        Me.LblLicenceMemo_1.TabIndex = 6
        Me.LblLicenceMemo_1.Text = "「〇〇〇〇〇〇〇〇」様にて、ライセンス登録されています。"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 587)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LblShoriMessage1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "インボイス番号の検索"
        Me.GrpReadPath_インボイス登録番号_XML.ResumeLayout(False)
        Me.GrpReadPath_インボイス登録番号_XML.PerformLayout()
        Me.GrpSearch_InvoiceNo.ResumeLayout(False)
        Me.GrpSearch_InvoiceNo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GrpSearchResult_Invoice.ResumeLayout(False)
        Me.GrpSearchResult_Invoice.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GrpShoriKenList.ResumeLayout(False)
        Me.GrpShoriKenList.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.PnlSearch_InvoiceNo.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PnlCheckExcel.ResumeLayout(False)
        Me.GrpCheckExcel_SheetInfo.ResumeLayout(False)
        Me.GrpSheetShitei.ResumeLayout(False)
        Me.GrpSheetShitei.PerformLayout()
        Me.GrpReadFile_CheckExcel_InvoiceNo.ResumeLayout(False)
        Me.GrpReadFile_CheckExcel_InvoiceNo.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GrpReadPath_インボイス登録番号_XML As GroupBox
    Friend WithEvents TxtReadPath_インボイス登録番号_XML As TextBox
    Friend WithEvents GrpSearch_InvoiceNo As GroupBox
    Friend WithEvents TxtSearch_InvoiceNo As TextBox
    Friend WithEvents BtnSearch_InvoiceNo As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtnClose As Button
    Friend WithEvents LblShoriTime_Search As Label
    Friend WithEvents LblShoriMessage1 As Label
    Friend WithEvents GrpSearchResult_Invoice As GroupBox
    Friend WithEvents TxtSearchResult_Invoice As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents BtnMakeDataBase As Button
    Friend WithEvents GrpShoriKenList As GroupBox
    Friend WithEvents ChkKenCode_01 As CheckBox
    Friend WithEvents ChkKenCode_47 As CheckBox
    Friend WithEvents ChkKenCode_46 As CheckBox
    Friend WithEvents ChkKenCode_45 As CheckBox
    Friend WithEvents ChkKenCode_44 As CheckBox
    Friend WithEvents ChkKenCode_43 As CheckBox
    Friend WithEvents ChkKenCode_42 As CheckBox
    Friend WithEvents ChkKenCode_41 As CheckBox
    Friend WithEvents ChkKenCode_40 As CheckBox
    Friend WithEvents ChkKenCode_39 As CheckBox
    Friend WithEvents ChkKenCode_38 As CheckBox
    Friend WithEvents ChkKenCode_37 As CheckBox
    Friend WithEvents ChkKenCode_36 As CheckBox
    Friend WithEvents ChkKenCode_35 As CheckBox
    Friend WithEvents ChkKenCode_34 As CheckBox
    Friend WithEvents ChkKenCode_33 As CheckBox
    Friend WithEvents ChkKenCode_32 As CheckBox
    Friend WithEvents ChkKenCode_31 As CheckBox
    Friend WithEvents ChkKenCode_30 As CheckBox
    Friend WithEvents ChkKenCode_29 As CheckBox
    Friend WithEvents ChkKenCode_28 As CheckBox
    Friend WithEvents ChkKenCode_27 As CheckBox
    Friend WithEvents ChkKenCode_26 As CheckBox
    Friend WithEvents ChkKenCode_25 As CheckBox
    Friend WithEvents ChkKenCode_24 As CheckBox
    Friend WithEvents ChkKenCode_23 As CheckBox
    Friend WithEvents ChkKenCode_22 As CheckBox
    Friend WithEvents ChkKenCode_21 As CheckBox
    Friend WithEvents ChkKenCode_20 As CheckBox
    Friend WithEvents ChkKenCode_19 As CheckBox
    Friend WithEvents ChkKenCode_18 As CheckBox
    Friend WithEvents ChkKenCode_17 As CheckBox
    Friend WithEvents ChkKenCode_16 As CheckBox
    Friend WithEvents ChkKenCode_15 As CheckBox
    Friend WithEvents ChkKenCode_14 As CheckBox
    Friend WithEvents ChkKenCode_13 As CheckBox
    Friend WithEvents ChkKenCode_12 As CheckBox
    Friend WithEvents ChkKenCode_11 As CheckBox
    Friend WithEvents ChkKenCode_10 As CheckBox
    Friend WithEvents ChkKenCode_09 As CheckBox
    Friend WithEvents ChkKenCode_08 As CheckBox
    Friend WithEvents ChkKenCode_07 As CheckBox
    Friend WithEvents ChkKenCode_06 As CheckBox
    Friend WithEvents ChkKenCode_05 As CheckBox
    Friend WithEvents ChkKenCode_04 As CheckBox
    Friend WithEvents ChkKenCode_03 As CheckBox
    Friend WithEvents ChkKenCode_02 As CheckBox
    Friend WithEvents LinkLabel_Kokuzei As LinkLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents BtnDialog_ReadPath_インボイス登録番号_XML As Button
    Friend WithEvents GrpReadFile_CheckExcel_InvoiceNo As GroupBox
    Friend WithEvents BtnDialog_ReadFile_CheckExcel_InvoiceNo As Button
    Friend WithEvents TxtReadFile_CheckExcel_InvoiceNo As TextBox
    Friend WithEvents GrpCheckExcel_SheetInfo As GroupBox
    Friend WithEvents PnlSearch_InvoiceNo As Panel
    Friend WithEvents PnlCheckExcel As Panel
    Friend WithEvents CmbColumnInfo_Result_1 As ComboBox
    Friend WithEvents LblColumnInfo_Result_1 As Label
    Friend WithEvents CmbColumnInfo_InvoiceNo As ComboBox
    Friend WithEvents LblColumnInfo_InvoiceNo As Label
    Friend WithEvents GrpSheetShitei As GroupBox
    Friend WithEvents TxtSheetShitei_SheetName_0 As TextBox
    Friend WithEvents RdoSheetShitei_Target As RadioButton
    Friend WithEvents RdoSheetShitei_Defalt As RadioButton
    Friend WithEvents BtnCheckExcel As Button
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents BtnShowForm_KillProcess_Excel As Button
    Friend WithEvents LblAssemblyCopyright As Label
    Friend WithEvents LblAssemblyFileVersion As Label
    Friend WithEvents LblAssemblyTitle As Label
    Friend WithEvents LinkLabel_MyHomePage As LinkLabel
    Friend WithEvents TxtSheetShitei_SheetName_2 As TextBox
    Friend WithEvents TxtSheetShitei_SheetName_1 As TextBox
    Friend WithEvents LblColumnInfo_Result_1_Memo As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TxtLKey02 As TextBox
    Friend WithEvents LblLKey02 As Label
    Friend WithEvents TxtLKey01 As TextBox
    Friend WithEvents LblLKey01 As Label
    Friend WithEvents LblLicenceMemo_0 As Label
    Friend WithEvents BtnSaveLicence As Button
    Friend WithEvents LblLicenceMemo_1 As Label
End Class
