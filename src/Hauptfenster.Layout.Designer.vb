Partial Class Hauptfenster
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LabelSymbolartNC = New System.Windows.Forms.Label()
        Me.LabelSymbolartNC_2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelSymbolartTA_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartTa = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListSymbolTyp = New System.Windows.Forms.ImageList(Me.components)
        Me.RButtonUR = New System.Windows.Forms.RadioButton()
        Me.RButtonUL = New System.Windows.Forms.RadioButton()
        Me.RButtonOR = New System.Windows.Forms.RadioButton()
        Me.TabPageMA4 = New System.Windows.Forms.TabPage()
        Me.PBoxMA4_28 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA4_12 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA4_24 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA4_16 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA4_20 = New System.Windows.Forms.PictureBox()
        Me.PBoxOriginal4 = New System.Windows.Forms.PictureBox()
        Me.LabelSymbolartMA4_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartMA4 = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1_einfügen = New System.Windows.Forms.Button()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListTooltip = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelSymbolartRM2_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartRM2 = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox_Zwischenablage = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TS_Button_BzS = New System.Windows.Forms.ToolStripButton()
        Me.TS_Button_Tabelle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TS_Button_Exit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TS_Button_Info = New System.Windows.Forms.ToolStripButton()
        Me.PanelBzS = New System.Windows.Forms.Panel()
        Me.PanelSzT = New System.Windows.Forms.Panel()
        Me.PBox_Anzeige = New System.Windows.Forms.PictureBox()
        Me.TS_Button_Option = New System.Windows.Forms.ToolStripButton()
        Me.TS_Button_New = New System.Windows.Forms.ToolStripButton()
        Me.TS_Button_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TS_SplitButton_Load = New System.Windows.Forms.ToolStripSplitButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TS_Button_Löschen = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button_MirHorizontal = New System.Windows.Forms.Button()
        Me.Button_MirVertikal = New System.Windows.Forms.Button()
        Me.Button_RotRechts = New System.Windows.Forms.Button()
        Me.Button_RotLinks = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CB_Usertabellen = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_WDPVerz = New System.Windows.Forms.Label()
        Me.DGV_Soll = New System.Windows.Forms.DataGridView()
        Me.DGV_Haben = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Anzahl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_trenn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_Symboltyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Verzeichnis = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelSymbolartSperren = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelSaveSymbol = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBoxNotizanzeige = New System.Windows.Forms.TextBox()
        Me.ButtonÜbertrag = New System.Windows.Forms.Button()
        Me.DGV_Übertrag = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ImageListÜbertrag = New System.Windows.Forms.ImageList(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TS_Button_Export = New System.Windows.Forms.ToolStripButton()
        Me.TS_Button_Import = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PBox12 = New System.Windows.Forms.PictureBox()
        Me.PBox16 = New System.Windows.Forms.PictureBox()
        Me.PBox20 = New System.Windows.Forms.PictureBox()
        Me.PBox24 = New System.Windows.Forms.PictureBox()
        Me.PBox28 = New System.Windows.Forms.PictureBox()
        Me.PBoxSymbol = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button_Standardfarbe = New System.Windows.Forms.Button()
        Me.TS_Button_Clear = New System.Windows.Forms.ToolStripButton()
        Me.PanelTabClear = New System.Windows.Forms.Panel()
        Me.CheckBox_elementareSymbole = New System.Windows.Forms.CheckBox()
        Me.DGV_freieSymbole = New System.Windows.Forms.DataGridView()
        Me.DGV_Haben2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DGV_belegteSymbole = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBox_verwendeteSymbole = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button_Clear = New System.Windows.Forms.Button()
        Me.ImageListClear = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_ResetAuswahl = New System.Windows.Forms.Button()
        Me.PB_Sy0 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy1 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy2 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy3 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy4 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy5 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy6 = New System.Windows.Forms.PictureBox()
        Me.PBoxAnzeige = New System.Windows.Forms.PictureBox()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.ImageListYesNoPic = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel()
        Me.TS_Label_Warnung = New System.Windows.Forms.ToolStripLabel()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TS_Button_Historie = New System.Windows.Forms.ToolStripButton()
        Me.Button_Tabelle_erstellen = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CBox_Abwahl = New System.Windows.Forms.CheckBox()
        Me.Panel_Abwahl = New System.Windows.Forms.Panel()
        Me.TBox_Abwahl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlleKoordinatenLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleSymbolnummernLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SondersymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelSymbolartSS = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListContextmenu = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Load_Text1 = New System.Windows.Forms.Button()
        Me.ImageListPicButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonMA2_Clear = New System.Windows.Forms.Button()
        Me.Button2_einfügen = New System.Windows.Forms.Button()
        Me.ButtonMA2_Load = New System.Windows.Forms.Button()
        Me.Button_Load_Text2 = New System.Windows.Forms.Button()
        Me.ButtonMA3_Clear = New System.Windows.Forms.Button()
        Me.Button3_einfügen = New System.Windows.Forms.Button()
        Me.ButtonMA3_Load = New System.Windows.Forms.Button()
        Me.Button_Load_Text3 = New System.Windows.Forms.Button()
        Me.ButtonMA4_Clear = New System.Windows.Forms.Button()
        Me.Button4_einfügen = New System.Windows.Forms.Button()
        Me.ButtonMA4_Load = New System.Windows.Forms.Button()
        Me.Button_Load_Text4 = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Typ2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Clear2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SyTy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PB_Sy7 = New System.Windows.Forms.PictureBox()
        Me.PB_Sy8 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CB_Kategorie = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Typ1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Clear1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Belegt1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_Projekte = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_Template = New System.Windows.Forms.Panel()
        Me.TS_Button_Template = New System.Windows.Forms.ToolStripButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListTreeGesamt = New System.Windows.Forms.ImageList(Me.components)
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.DGV_Group = New System.Windows.Forms.DataGridView()
        Me.DGV_Symbolgroup = New System.Windows.Forms.DataGridView()
        Me.DGV_Rotation = New System.Windows.Forms.DataGridView()
        Me.DGV_SGzeichnen = New System.Windows.Forms.DataGridView()
        Me.ImageListTemplate = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel_Zähler = New System.Windows.Forms.Panel()
        Me.Panel_ZNFklein = New System.Windows.Forms.Panel()
        Me.Panel_Transparent = New System.Windows.Forms.Panel()
        Me.Panel_Leer = New System.Windows.Forms.Panel()
        Me.DGV_Sondersymbole = New System.Windows.Forms.DataGridView()
        Me.DGV_Template = New System.Windows.Forms.DataGridView()
        Me.Button_Refresh = New System.Windows.Forms.Button()
        Me.DGV_FlexZeichnen = New System.Windows.Forms.DataGridView()
        Me.ImageListFlex = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DGV_Flex = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Column7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelFlexAnzeige = New System.Windows.Forms.Panel()
        Me.PanelSyAnzeige = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxNotiz = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxKategorieanzeige = New System.Windows.Forms.TextBox()
        Me.GroupBoxFlex = New System.Windows.Forms.GroupBox()
        Me.Panel_Verschub = New System.Windows.Forms.Panel()
        Me.Button_rechts = New System.Windows.Forms.Button()
        Me.Button_oben = New System.Windows.Forms.Button()
        Me.Button_links = New System.Windows.Forms.Button()
        Me.Button_unten = New System.Windows.Forms.Button()
        Me.ButtonMoveDownGruppe = New System.Windows.Forms.Button()
        Me.ButtonMoveUpGruppe = New System.Windows.Forms.Button()
        Me.ButtonMoveDownRotation = New System.Windows.Forms.Button()
        Me.ButtonMoveUpRotation = New System.Windows.Forms.Button()
        Me.ButtonMoveDownSG = New System.Windows.Forms.Button()
        Me.ButtonMoveUpSG = New System.Windows.Forms.Button()
        Me.PanelRotation = New System.Windows.Forms.Panel()
        Me.ButtonEinfügenSG = New System.Windows.Forms.Button()
        Me.ButtonAusschneidenSG = New System.Windows.Forms.Button()
        Me.ButtonLöschenSG = New System.Windows.Forms.Button()
        Me.ButtonNeuSG = New System.Windows.Forms.Button()
        Me.ButtonFlexXYSG = New System.Windows.Forms.Button()
        Me.ButtonAbmessungSG = New System.Windows.Forms.Button()
        Me.ButtonFlexYSG = New System.Windows.Forms.Button()
        Me.ButtonFlexXSG = New System.Windows.Forms.Button()
        Me.ButtonNoFlexSG = New System.Windows.Forms.Button()
        Me.ButtonLöschenGruppe = New System.Windows.Forms.Button()
        Me.ButtonNeuGruppe = New System.Windows.Forms.Button()
        Me.ButtonLöschenRotation = New System.Windows.Forms.Button()
        Me.ButtonNeuRotation = New System.Windows.Forms.Button()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelBetaButtons = New System.Windows.Forms.Panel()
        Me.ContextMenuRotation = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonICO = New System.Windows.Forms.Button()
        Me.ButtonCopyRotation = New System.Windows.Forms.Button()
        Me.ButtonCopyRotationMirror = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.Panel_AutoRotate = New System.Windows.Forms.Panel()
        Me.Button_Renumber = New System.Windows.Forms.Button()
        Me.TS_SplitButton_Help = New System.Windows.Forms.ToolStripSplitButton()
        Me.NumericUD_X = New System.Windows.Forms.NumericUpDown()
        Me.NumericUD_Y = New System.Windows.Forms.NumericUpDown()
        Me.LabelY = New System.Windows.Forms.Label()
        Me.LabelX = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBoxOriginal1 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ComboBoxColor = New System.Windows.Forms.ComboBox()
        Me.GroupBoxGitter = New System.Windows.Forms.GroupBox()
        Me.RButtonGitter_Linie = New System.Windows.Forms.RadioButton()
        Me.RButtonGitter_Off = New System.Windows.Forms.RadioButton()
        Me.PBoxSymbolart = New System.Windows.Forms.PictureBox()
        Me.TextBoxSymbolname = New System.Windows.Forms.TextBox()
        Me.GroupBoxSymbolart = New System.Windows.Forms.GroupBox()
        Me.GroupBoxFläche = New System.Windows.Forms.GroupBox()
        Me.TabControlSymbole = New System.Windows.Forms.TabControl()
        Me.TabPageMA1 = New System.Windows.Forms.TabPage()
        Me.TabPageMA2 = New System.Windows.Forms.TabPage()
        Me.PBoxOriginal2 = New System.Windows.Forms.PictureBox()
        Me.ButtonMA1_Load = New System.Windows.Forms.Button()
        Me.TabPageMA3 = New System.Windows.Forms.TabPage()
        Me.PBoxOriginal3 = New System.Windows.Forms.PictureBox()
        Me.RButtonGitter_Punkte = New System.Windows.Forms.RadioButton()
        Me.GroupBoxAusrichtung = New System.Windows.Forms.GroupBox()
        Me.RButtonZentriert = New System.Windows.Forms.RadioButton()
        Me.RButtonOL = New System.Windows.Forms.RadioButton()
        Me.GroupBoxErstellen = New System.Windows.Forms.GroupBox()
        Me.LabelSymbolartDA_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartDA = New System.Windows.Forms.Label()
        Me.LabelSymbolartEA_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartEA = New System.Windows.Forms.Label()
        Me.LabelSymbolartMA3_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartMA2_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartLeer = New System.Windows.Forms.Label()
        Me.LabelSymbolartES = New System.Windows.Forms.Label()
        Me.LabelSymbolartMA3 = New System.Windows.Forms.Label()
        Me.LabelSymbolartMA2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartES_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartLeer_2 = New System.Windows.Forms.Label()
        Me.PBoxMA1_28 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA1_12 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA1_24 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA1_16 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA1_20 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA2_28 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA2_12 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA2_24 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA2_16 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA2_20 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA3_28 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA3_12 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA3_24 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA3_16 = New System.Windows.Forms.PictureBox()
        Me.PBoxMA3_20 = New System.Windows.Forms.PictureBox()
        Me.ButtonMA1_Clear = New System.Windows.Forms.Button()
        Me.RButtonGitter_weiss = New System.Windows.Forms.RadioButton()
        Me.RButtonGitter_schwarz = New System.Windows.Forms.RadioButton()
        Me.RButtonGitter_rot = New System.Windows.Forms.RadioButton()
        Me.LabelSymbolartRM_2 = New System.Windows.Forms.Label()
        Me.LabelSymbolartRM = New System.Windows.Forms.Label()
        Me.ToolStripHelpItemDEU = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemITA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemENG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemNOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemDAN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemSPA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemDUT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemFRE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripHelpItemCAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spalte1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spalte2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Spalte3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spalte4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spalte5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spalte6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Spalte7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Koor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_ZNFklein_Car = New System.Windows.Forms.Panel()
        Me.Panel_NoSyNr16 = New System.Windows.Forms.Panel()
        Me.Panel_NoSyNr19 = New System.Windows.Forms.Panel()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPageMA4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelBzS.SuspendLayout()
        Me.PanelSzT.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelTabClear.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel_Abwahl.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel_Template.SuspendLayout()
        Me.Panel_Zähler.SuspendLayout()
        Me.Panel_ZNFklein.SuspendLayout()
        Me.Panel_Transparent.SuspendLayout()
        Me.Panel_Leer.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelFlexAnzeige.SuspendLayout()
        Me.PanelSyAnzeige.SuspendLayout()
        Me.GroupBoxFlex.SuspendLayout()
        Me.Panel_Verschub.SuspendLayout()
        Me.PanelRotation.SuspendLayout()
        Me.PanelBetaButtons.SuspendLayout()
        Me.ContextMenuRotation.SuspendLayout()
        Me.Panel_AutoRotate.SuspendLayout()
        Me.GroupBoxGitter.SuspendLayout()
        Me.GroupBoxSymbolart.SuspendLayout()
        Me.GroupBoxFläche.SuspendLayout()
        Me.TabControlSymbole.SuspendLayout()
        Me.TabPageMA1.SuspendLayout()
        Me.TabPageMA2.SuspendLayout()
        Me.TabPageMA3.SuspendLayout()
        Me.GroupBoxAusrichtung.SuspendLayout()
        Me.GroupBoxErstellen.SuspendLayout()
        Me.Panel_ZNFklein_Car.SuspendLayout()
        Me.Panel_NoSyNr16.SuspendLayout()
        Me.Panel_NoSyNr19.SuspendLayout()
        CType(Me.PBoxMA4_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA4_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA4_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA4_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA4_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxOriginal4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Zwischenablage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox_Anzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Soll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Haben, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Übertrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_freieSymbole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Haben2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_belegteSymbole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Sy8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Projekte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Group, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Symbolgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_SGzeichnen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Sondersymbole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Template, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_FlexZeichnen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Flex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUD_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUD_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxOriginal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxSymbolart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxOriginal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxOriginal3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA1_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA1_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA1_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA1_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA1_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA2_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA2_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA2_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA2_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA2_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA3_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA3_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA3_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA3_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxMA3_20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageListSymbolTyp
        '
        Me.ImageListSymbolTyp.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListSymbolTyp.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageListSymbolTyp.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListSymbolTyp.Images.AddRange(Platzhalterbilder(22, 24, 24))
        '
        'ImageListContextmenu
        '
        Me.ImageListContextmenu.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListContextmenu.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListContextmenu.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListContextmenu.Images.AddRange(Platzhalterbilder(5, 16, 16))
        '
        'ImageListClear
        '
        Me.ImageListClear.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListClear.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageListClear.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListClear.Images.AddRange(Platzhalterbilder(2, 24, 24))
        '
        'ImageListYesNoPic
        '
        Me.ImageListYesNoPic.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListYesNoPic.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListYesNoPic.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListYesNoPic.Images.AddRange(Platzhalterbilder(2, 16, 16))
        '
        'ImageListTooltip
        '
        Me.ImageListTooltip.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListTooltip.ImageSize = New System.Drawing.Size(130, 60)
        Me.ImageListTooltip.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTooltip.Images.AddRange(Platzhalterbilder(9, 130, 60))
        '
        'ImageListFlex
        '
        Me.ImageListFlex.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListFlex.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListFlex.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFlex.Images.AddRange(Platzhalterbilder(7, 16, 16))
        '
        'ImageListPicButtons
        '
        Me.ImageListPicButtons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListPicButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListPicButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPicButtons.Images.AddRange(Platzhalterbilder(4, 16, 16))
        '
        'ImageListÜbertrag
        '
        Me.ImageListÜbertrag.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListÜbertrag.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListÜbertrag.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTreeGesamt
        '
        Me.ImageListTreeGesamt.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListTreeGesamt.ImageSize = New System.Drawing.Size(19, 19)
        Me.ImageListTreeGesamt.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTemplate
        '
        Me.ImageListTemplate.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListTemplate.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListTemplate.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTree
        '
        Me.ImageListTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListTree.ImageSize = New System.Drawing.Size(19, 19)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTree: Gruppensymbole des WDP, Schlüssel -1 … -20
        '
        For Nr As Integer = -1 To -20 Step -1
            Me.ImageListTree.Images.Add(Nr.ToString, Platzhalter(19, 19))
        Next
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_Button_New, Me.TS_SplitButton_Load, Me.TS_Button_Save, Me.TS_Button_Löschen, Me.ToolStripSeparator2, Me.TS_Button_BzS, Me.TS_Button_Tabelle, Me.TS_Button_Clear, Me.TS_Button_Template, Me.ToolStripSeparator3, Me.TS_Button_Export, Me.TS_Button_Import, Me.ToolStripSeparator4, Me.TS_Button_Historie, Me.TS_Button_Option, Me.TS_SplitButton_Help, Me.TS_Button_Info, Me.ToolStripSeparator5, Me.TS_Button_Exit, Me.ToolStripLabel9, Me.TS_Label_Warnung})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(900, 25)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!)
        Me.ToolStrip1.TabIndex = 0
        '
        'TS_Button_New
        '
        Me.TS_Button_New.Name = "TS_Button_New"
        Me.TS_Button_New.Text = "Neu"
        Me.TS_Button_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_SplitButton_Load
        '
        Me.TS_SplitButton_Load.Name = "TS_SplitButton_Load"
        Me.TS_SplitButton_Load.Text = "Öffnen"
        Me.TS_SplitButton_Load.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Save
        '
        Me.TS_Button_Save.Name = "TS_Button_Save"
        Me.TS_Button_Save.Text = "Speichern"
        Me.TS_Button_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Löschen
        '
        Me.TS_Button_Löschen.Name = "TS_Button_Löschen"
        Me.TS_Button_Löschen.Text = "Löschen"
        Me.TS_Button_Löschen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'TS_Button_BzS
        '
        Me.TS_Button_BzS.Name = "TS_Button_BzS"
        Me.TS_Button_BzS.Text = "Symbol"
        Me.TS_Button_BzS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Tabelle
        '
        Me.TS_Button_Tabelle.Name = "TS_Button_Tabelle"
        Me.TS_Button_Tabelle.Text = "Tabellen"
        Me.TS_Button_Tabelle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Clear
        '
        Me.TS_Button_Clear.Name = "TS_Button_Clear"
        Me.TS_Button_Clear.Text = "Frei/Belegt"
        Me.TS_Button_Clear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Template
        '
        Me.TS_Button_Template.Name = "TS_Button_Template"
        Me.TS_Button_Template.Text = "Template"
        Me.TS_Button_Template.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'TS_Button_Export
        '
        Me.TS_Button_Export.Name = "TS_Button_Export"
        Me.TS_Button_Export.Text = "Export"
        Me.TS_Button_Export.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Import
        '
        Me.TS_Button_Import.Name = "TS_Button_Import"
        Me.TS_Button_Import.Text = "Import"
        Me.TS_Button_Import.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'TS_Button_Historie
        '
        Me.TS_Button_Historie.Name = "TS_Button_Historie"
        Me.TS_Button_Historie.Text = "Verlauf"
        Me.TS_Button_Historie.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Option
        '
        Me.TS_Button_Option.Name = "TS_Button_Option"
        Me.TS_Button_Option.Text = "Optionen"
        Me.TS_Button_Option.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_SplitButton_Help
        '
        Me.TS_SplitButton_Help.Name = "TS_SplitButton_Help"
        Me.TS_SplitButton_Help.Text = "Hilfe"
        Me.TS_SplitButton_Help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'TS_Button_Info
        '
        Me.TS_Button_Info.Name = "TS_Button_Info"
        Me.TS_Button_Info.Text = "Info"
        Me.TS_Button_Info.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'TS_Button_Exit
        '
        Me.TS_Button_Exit.Name = "TS_Button_Exit"
        Me.TS_Button_Exit.Text = "Beenden"
        Me.TS_Button_Exit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Text = ""
        '
        'TS_Label_Warnung
        '
        Me.TS_Label_Warnung.Name = "TS_Label_Warnung"
        Me.TS_Label_Warnung.Text = "WDP aktiv"
        Me.TS_Label_Warnung.ForeColor = System.Drawing.Color.Red
        Me.TS_Label_Warnung.Visible = False
        Me.TS_SplitButton_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripHelpItemDEU, Me.ToolStripHelpItemENG, Me.ToolStripHelpItemFRE, Me.ToolStripHelpItemDUT, Me.ToolStripHelpItemDAN, Me.ToolStripHelpItemNOR, Me.ToolStripHelpItemITA, Me.ToolStripHelpItemSPA, Me.ToolStripHelpItemCAT})
        '
        'ToolStripHelpItemDEU
        '
        Me.ToolStripHelpItemDEU.Name = "ToolStripHelpItemDEU"
        Me.ToolStripHelpItemDEU.Text = "Deutsch"
        '
        'ToolStripHelpItemENG
        '
        Me.ToolStripHelpItemENG.Name = "ToolStripHelpItemENG"
        Me.ToolStripHelpItemENG.Text = "English"
        '
        'ToolStripHelpItemFRE
        '
        Me.ToolStripHelpItemFRE.Name = "ToolStripHelpItemFRE"
        Me.ToolStripHelpItemFRE.Text = "Français"
        '
        'ToolStripHelpItemDUT
        '
        Me.ToolStripHelpItemDUT.Name = "ToolStripHelpItemDUT"
        Me.ToolStripHelpItemDUT.Text = "Nederlands"
        '
        'ToolStripHelpItemDAN
        '
        Me.ToolStripHelpItemDAN.Name = "ToolStripHelpItemDAN"
        Me.ToolStripHelpItemDAN.Text = "Dansk"
        '
        'ToolStripHelpItemNOR
        '
        Me.ToolStripHelpItemNOR.Name = "ToolStripHelpItemNOR"
        Me.ToolStripHelpItemNOR.Text = "Norsk"
        '
        'ToolStripHelpItemITA
        '
        Me.ToolStripHelpItemITA.Name = "ToolStripHelpItemITA"
        Me.ToolStripHelpItemITA.Text = "Italiano"
        '
        'ToolStripHelpItemSPA
        '
        Me.ToolStripHelpItemSPA.Name = "ToolStripHelpItemSPA"
        Me.ToolStripHelpItemSPA.Text = "Español"
        '
        'ToolStripHelpItemCAT
        '
        Me.ToolStripHelpItemCAT.Name = "ToolStripHelpItemCAT"
        Me.ToolStripHelpItemCAT.Text = "Català"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(900, 22)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Text = ""
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Text = ""
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Text = ""
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem16, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem8, Me.ToolStripMenuItem18, Me.ToolStripMenuItem20, Me.SondersymbolToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem7, Me.ToolStripSeparator6, Me.ToolStripMenuItem24, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23, Me.ToolStripSeparator7, Me.AlleKoordinatenLöschenToolStripMenuItem, Me.AlleSymbolnummernLöschenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem17, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem19, Me.ToolStripMenuItem21})
        '
        'ContextMenuRotation
        '
        Me.ContextMenuRotation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem32, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36})
        Me.ContextMenuRotation.Name = "ContextMenuRotation"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Einfaches Symbol"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Rückmelder"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Magnetartikel 2"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "Magnetartikel 3"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "Magnetartikel 4"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "Weiche"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Dreiwegeweiche"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "Taster"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Text = "Rückmelder 2"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Text = "Leerfeld"
        '
        'SondersymbolToolStripMenuItem
        '
        Me.SondersymbolToolStripMenuItem.Name = "SondersymbolToolStripMenuItem"
        Me.SondersymbolToolStripMenuItem.Text = "Sondersymbol"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "Alle Felder"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Text = "Koordinatenweg …"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Text = "Koordinaten manuell …"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Text = "Symbolnummer manuell …"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'AlleKoordinatenLöschenToolStripMenuItem
        '
        Me.AlleKoordinatenLöschenToolStripMenuItem.Name = "AlleKoordinatenLöschenToolStripMenuItem"
        Me.AlleKoordinatenLöschenToolStripMenuItem.Text = "Alle Koordinaten löschen"
        '
        'AlleSymbolnummernLöschenToolStripMenuItem
        '
        Me.AlleSymbolnummernLöschenToolStripMenuItem.Name = "AlleSymbolnummernLöschenToolStripMenuItem"
        Me.AlleSymbolnummernLöschenToolStripMenuItem.Text = "Alle Symbolnummern löschen"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "Einfaches Symbol"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "Rückmelder"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "Magnetartikel 2"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "Magnetartikel 3"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Text = "Magnetartikel 4"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "Weiche"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "Dreiwegeweiche"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Text = "Taster"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Text = "Rückmelder 2"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Text = "Leerfeld"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Text = "0°"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Text = "90°"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Text = "180°"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Text = "270°"
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        Me.Timer2.Enabled = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.TabIndex = 1
        '
        'PanelBzS
        '
        Me.PanelBzS.Controls.Add(Me.TabControlSymbole)
        Me.PanelBzS.Controls.Add(Me.GroupBoxSymbolart)
        Me.PanelBzS.Controls.Add(Me.GroupBoxGitter)
        Me.PanelBzS.Controls.Add(Me.GroupBoxAusrichtung)
        Me.PanelBzS.Controls.Add(Me.GroupBoxFläche)
        Me.PanelBzS.Controls.Add(Me.GroupBox1)
        Me.PanelBzS.Controls.Add(Me.GroupBox2)
        Me.PanelBzS.Controls.Add(Me.GroupBoxErstellen)
        Me.PanelBzS.Location = New System.Drawing.Point(0, 25)
        Me.PanelBzS.Name = "PanelBzS"
        Me.PanelBzS.Size = New System.Drawing.Size(900, 585)
        Me.PanelBzS.TabIndex = 2
        '
        'TabControlSymbole
        '
        Me.TabControlSymbole.Controls.Add(Me.TabPageMA1)
        Me.TabControlSymbole.Controls.Add(Me.TabPageMA2)
        Me.TabControlSymbole.Controls.Add(Me.TabPageMA3)
        Me.TabControlSymbole.Controls.Add(Me.TabPageMA4)
        Me.TabControlSymbole.Location = New System.Drawing.Point(5, 5)
        Me.TabControlSymbole.Name = "TabControlSymbole"
        Me.TabControlSymbole.Size = New System.Drawing.Size(430, 330)
        Me.TabControlSymbole.TabIndex = 3
        '
        'TabPageMA1
        '
        Me.TabPageMA1.Controls.Add(Me.PBoxOriginal1)
        Me.TabPageMA1.Controls.Add(Me.PBoxMA1_28)
        Me.TabPageMA1.Controls.Add(Me.PBoxMA1_24)
        Me.TabPageMA1.Controls.Add(Me.PBoxMA1_20)
        Me.TabPageMA1.Controls.Add(Me.PBoxMA1_16)
        Me.TabPageMA1.Controls.Add(Me.PBoxMA1_12)
        Me.TabPageMA1.Controls.Add(Me.ButtonMA1_Load)
        Me.TabPageMA1.Controls.Add(Me.Button1_einfügen)
        Me.TabPageMA1.Controls.Add(Me.ButtonMA1_Clear)
        Me.TabPageMA1.Controls.Add(Me.Button_Load_Text1)
        Me.TabPageMA1.Name = "TabPageMA1"
        Me.TabPageMA1.TabIndex = 4
        Me.TabPageMA1.Text = "Bild 1"
        Me.TabPageMA1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMA1.UseVisualStyleBackColor = True
        '
        'PBoxOriginal1
        '
        Me.PBoxOriginal1.Location = New System.Drawing.Point(5, 5)
        Me.PBoxOriginal1.Name = "PBoxOriginal1"
        Me.PBoxOriginal1.Size = New System.Drawing.Size(224, 224)
        Me.PBoxOriginal1.TabIndex = 5
        Me.PBoxOriginal1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBoxOriginal1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'PBoxMA1_28
        '
        Me.PBoxMA1_28.Location = New System.Drawing.Point(236, 5)
        Me.PBoxMA1_28.Name = "PBoxMA1_28"
        Me.PBoxMA1_28.Size = New System.Drawing.Size(28, 28)
        Me.PBoxMA1_28.TabIndex = 6
        '
        'PBoxMA1_24
        '
        Me.PBoxMA1_24.Location = New System.Drawing.Point(236, 100)
        Me.PBoxMA1_24.Name = "PBoxMA1_24"
        Me.PBoxMA1_24.Size = New System.Drawing.Size(24, 24)
        Me.PBoxMA1_24.TabIndex = 7
        '
        'PBoxMA1_20
        '
        Me.PBoxMA1_20.Location = New System.Drawing.Point(236, 180)
        Me.PBoxMA1_20.Name = "PBoxMA1_20"
        Me.PBoxMA1_20.Size = New System.Drawing.Size(20, 20)
        Me.PBoxMA1_20.TabIndex = 8
        '
        'PBoxMA1_16
        '
        Me.PBoxMA1_16.Location = New System.Drawing.Point(300, 180)
        Me.PBoxMA1_16.Name = "PBoxMA1_16"
        Me.PBoxMA1_16.Size = New System.Drawing.Size(16, 16)
        Me.PBoxMA1_16.TabIndex = 9
        '
        'PBoxMA1_12
        '
        Me.PBoxMA1_12.Location = New System.Drawing.Point(345, 180)
        Me.PBoxMA1_12.Name = "PBoxMA1_12"
        Me.PBoxMA1_12.Size = New System.Drawing.Size(12, 12)
        Me.PBoxMA1_12.TabIndex = 10
        '
        'ButtonMA1_Load
        '
        Me.ButtonMA1_Load.Location = New System.Drawing.Point(5, 240)
        Me.ButtonMA1_Load.Name = "ButtonMA1_Load"
        Me.ButtonMA1_Load.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA1_Load.TabIndex = 11
        Me.ButtonMA1_Load.Text = "Laden"
        Me.ButtonMA1_Load.UseVisualStyleBackColor = True
        '
        'Button1_einfügen
        '
        Me.Button1_einfügen.Location = New System.Drawing.Point(105, 240)
        Me.Button1_einfügen.Name = "Button1_einfügen"
        Me.Button1_einfügen.Size = New System.Drawing.Size(95, 28)
        Me.Button1_einfügen.TabIndex = 12
        Me.Button1_einfügen.Text = "Einfügen"
        Me.Button1_einfügen.UseVisualStyleBackColor = True
        '
        'ButtonMA1_Clear
        '
        Me.ButtonMA1_Clear.Location = New System.Drawing.Point(205, 240)
        Me.ButtonMA1_Clear.Name = "ButtonMA1_Clear"
        Me.ButtonMA1_Clear.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA1_Clear.TabIndex = 13
        Me.ButtonMA1_Clear.Text = "Löschen"
        Me.ButtonMA1_Clear.UseVisualStyleBackColor = True
        '
        'Button_Load_Text1
        '
        Me.Button_Load_Text1.Location = New System.Drawing.Point(305, 240)
        Me.Button_Load_Text1.Name = "Button_Load_Text1"
        Me.Button_Load_Text1.Size = New System.Drawing.Size(95, 28)
        Me.Button_Load_Text1.TabIndex = 14
        Me.Button_Load_Text1.Text = "Text"
        Me.Button_Load_Text1.UseVisualStyleBackColor = True
        '
        'TabPageMA2
        '
        Me.TabPageMA2.Controls.Add(Me.PBoxOriginal2)
        Me.TabPageMA2.Controls.Add(Me.PBoxMA2_28)
        Me.TabPageMA2.Controls.Add(Me.PBoxMA2_24)
        Me.TabPageMA2.Controls.Add(Me.PBoxMA2_20)
        Me.TabPageMA2.Controls.Add(Me.PBoxMA2_16)
        Me.TabPageMA2.Controls.Add(Me.PBoxMA2_12)
        Me.TabPageMA2.Controls.Add(Me.ButtonMA2_Load)
        Me.TabPageMA2.Controls.Add(Me.Button2_einfügen)
        Me.TabPageMA2.Controls.Add(Me.ButtonMA2_Clear)
        Me.TabPageMA2.Controls.Add(Me.Button_Load_Text2)
        Me.TabPageMA2.Name = "TabPageMA2"
        Me.TabPageMA2.TabIndex = 15
        Me.TabPageMA2.Text = "Bild 2"
        Me.TabPageMA2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMA2.UseVisualStyleBackColor = True
        '
        'PBoxOriginal2
        '
        Me.PBoxOriginal2.Location = New System.Drawing.Point(5, 5)
        Me.PBoxOriginal2.Name = "PBoxOriginal2"
        Me.PBoxOriginal2.Size = New System.Drawing.Size(224, 224)
        Me.PBoxOriginal2.TabIndex = 16
        Me.PBoxOriginal2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBoxOriginal2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'PBoxMA2_28
        '
        Me.PBoxMA2_28.Location = New System.Drawing.Point(236, 5)
        Me.PBoxMA2_28.Name = "PBoxMA2_28"
        Me.PBoxMA2_28.Size = New System.Drawing.Size(28, 28)
        Me.PBoxMA2_28.TabIndex = 17
        '
        'PBoxMA2_24
        '
        Me.PBoxMA2_24.Location = New System.Drawing.Point(236, 100)
        Me.PBoxMA2_24.Name = "PBoxMA2_24"
        Me.PBoxMA2_24.Size = New System.Drawing.Size(24, 24)
        Me.PBoxMA2_24.TabIndex = 18
        '
        'PBoxMA2_20
        '
        Me.PBoxMA2_20.Location = New System.Drawing.Point(236, 180)
        Me.PBoxMA2_20.Name = "PBoxMA2_20"
        Me.PBoxMA2_20.Size = New System.Drawing.Size(20, 20)
        Me.PBoxMA2_20.TabIndex = 19
        '
        'PBoxMA2_16
        '
        Me.PBoxMA2_16.Location = New System.Drawing.Point(300, 180)
        Me.PBoxMA2_16.Name = "PBoxMA2_16"
        Me.PBoxMA2_16.Size = New System.Drawing.Size(16, 16)
        Me.PBoxMA2_16.TabIndex = 20
        '
        'PBoxMA2_12
        '
        Me.PBoxMA2_12.Location = New System.Drawing.Point(345, 180)
        Me.PBoxMA2_12.Name = "PBoxMA2_12"
        Me.PBoxMA2_12.Size = New System.Drawing.Size(12, 12)
        Me.PBoxMA2_12.TabIndex = 21
        '
        'ButtonMA2_Load
        '
        Me.ButtonMA2_Load.Location = New System.Drawing.Point(5, 240)
        Me.ButtonMA2_Load.Name = "ButtonMA2_Load"
        Me.ButtonMA2_Load.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA2_Load.TabIndex = 22
        Me.ButtonMA2_Load.Text = "Laden"
        Me.ButtonMA2_Load.UseVisualStyleBackColor = True
        '
        'Button2_einfügen
        '
        Me.Button2_einfügen.Location = New System.Drawing.Point(105, 240)
        Me.Button2_einfügen.Name = "Button2_einfügen"
        Me.Button2_einfügen.Size = New System.Drawing.Size(95, 28)
        Me.Button2_einfügen.TabIndex = 23
        Me.Button2_einfügen.Text = "Einfügen"
        Me.Button2_einfügen.UseVisualStyleBackColor = True
        '
        'ButtonMA2_Clear
        '
        Me.ButtonMA2_Clear.Location = New System.Drawing.Point(205, 240)
        Me.ButtonMA2_Clear.Name = "ButtonMA2_Clear"
        Me.ButtonMA2_Clear.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA2_Clear.TabIndex = 24
        Me.ButtonMA2_Clear.Text = "Löschen"
        Me.ButtonMA2_Clear.UseVisualStyleBackColor = True
        '
        'Button_Load_Text2
        '
        Me.Button_Load_Text2.Location = New System.Drawing.Point(305, 240)
        Me.Button_Load_Text2.Name = "Button_Load_Text2"
        Me.Button_Load_Text2.Size = New System.Drawing.Size(95, 28)
        Me.Button_Load_Text2.TabIndex = 25
        Me.Button_Load_Text2.Text = "Text"
        Me.Button_Load_Text2.UseVisualStyleBackColor = True
        '
        'TabPageMA3
        '
        Me.TabPageMA3.Controls.Add(Me.PBoxOriginal3)
        Me.TabPageMA3.Controls.Add(Me.PBoxMA3_28)
        Me.TabPageMA3.Controls.Add(Me.PBoxMA3_24)
        Me.TabPageMA3.Controls.Add(Me.PBoxMA3_20)
        Me.TabPageMA3.Controls.Add(Me.PBoxMA3_16)
        Me.TabPageMA3.Controls.Add(Me.PBoxMA3_12)
        Me.TabPageMA3.Controls.Add(Me.ButtonMA3_Load)
        Me.TabPageMA3.Controls.Add(Me.Button3_einfügen)
        Me.TabPageMA3.Controls.Add(Me.ButtonMA3_Clear)
        Me.TabPageMA3.Controls.Add(Me.Button_Load_Text3)
        Me.TabPageMA3.Name = "TabPageMA3"
        Me.TabPageMA3.TabIndex = 26
        Me.TabPageMA3.Text = "Bild 3"
        Me.TabPageMA3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMA3.UseVisualStyleBackColor = True
        '
        'PBoxOriginal3
        '
        Me.PBoxOriginal3.Location = New System.Drawing.Point(5, 5)
        Me.PBoxOriginal3.Name = "PBoxOriginal3"
        Me.PBoxOriginal3.Size = New System.Drawing.Size(224, 224)
        Me.PBoxOriginal3.TabIndex = 27
        Me.PBoxOriginal3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBoxOriginal3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'PBoxMA3_28
        '
        Me.PBoxMA3_28.Location = New System.Drawing.Point(236, 5)
        Me.PBoxMA3_28.Name = "PBoxMA3_28"
        Me.PBoxMA3_28.Size = New System.Drawing.Size(28, 28)
        Me.PBoxMA3_28.TabIndex = 28
        '
        'PBoxMA3_24
        '
        Me.PBoxMA3_24.Location = New System.Drawing.Point(236, 100)
        Me.PBoxMA3_24.Name = "PBoxMA3_24"
        Me.PBoxMA3_24.Size = New System.Drawing.Size(24, 24)
        Me.PBoxMA3_24.TabIndex = 29
        '
        'PBoxMA3_20
        '
        Me.PBoxMA3_20.Location = New System.Drawing.Point(236, 180)
        Me.PBoxMA3_20.Name = "PBoxMA3_20"
        Me.PBoxMA3_20.Size = New System.Drawing.Size(20, 20)
        Me.PBoxMA3_20.TabIndex = 30
        '
        'PBoxMA3_16
        '
        Me.PBoxMA3_16.Location = New System.Drawing.Point(300, 180)
        Me.PBoxMA3_16.Name = "PBoxMA3_16"
        Me.PBoxMA3_16.Size = New System.Drawing.Size(16, 16)
        Me.PBoxMA3_16.TabIndex = 31
        '
        'PBoxMA3_12
        '
        Me.PBoxMA3_12.Location = New System.Drawing.Point(345, 180)
        Me.PBoxMA3_12.Name = "PBoxMA3_12"
        Me.PBoxMA3_12.Size = New System.Drawing.Size(12, 12)
        Me.PBoxMA3_12.TabIndex = 32
        '
        'ButtonMA3_Load
        '
        Me.ButtonMA3_Load.Location = New System.Drawing.Point(5, 240)
        Me.ButtonMA3_Load.Name = "ButtonMA3_Load"
        Me.ButtonMA3_Load.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA3_Load.TabIndex = 33
        Me.ButtonMA3_Load.Text = "Laden"
        Me.ButtonMA3_Load.UseVisualStyleBackColor = True
        '
        'Button3_einfügen
        '
        Me.Button3_einfügen.Location = New System.Drawing.Point(105, 240)
        Me.Button3_einfügen.Name = "Button3_einfügen"
        Me.Button3_einfügen.Size = New System.Drawing.Size(95, 28)
        Me.Button3_einfügen.TabIndex = 34
        Me.Button3_einfügen.Text = "Einfügen"
        Me.Button3_einfügen.UseVisualStyleBackColor = True
        '
        'ButtonMA3_Clear
        '
        Me.ButtonMA3_Clear.Location = New System.Drawing.Point(205, 240)
        Me.ButtonMA3_Clear.Name = "ButtonMA3_Clear"
        Me.ButtonMA3_Clear.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA3_Clear.TabIndex = 35
        Me.ButtonMA3_Clear.Text = "Löschen"
        Me.ButtonMA3_Clear.UseVisualStyleBackColor = True
        '
        'Button_Load_Text3
        '
        Me.Button_Load_Text3.Location = New System.Drawing.Point(305, 240)
        Me.Button_Load_Text3.Name = "Button_Load_Text3"
        Me.Button_Load_Text3.Size = New System.Drawing.Size(95, 28)
        Me.Button_Load_Text3.TabIndex = 36
        Me.Button_Load_Text3.Text = "Text"
        Me.Button_Load_Text3.UseVisualStyleBackColor = True
        '
        'TabPageMA4
        '
        Me.TabPageMA4.Controls.Add(Me.PBoxOriginal4)
        Me.TabPageMA4.Controls.Add(Me.PBoxMA4_28)
        Me.TabPageMA4.Controls.Add(Me.PBoxMA4_24)
        Me.TabPageMA4.Controls.Add(Me.PBoxMA4_20)
        Me.TabPageMA4.Controls.Add(Me.PBoxMA4_16)
        Me.TabPageMA4.Controls.Add(Me.PBoxMA4_12)
        Me.TabPageMA4.Controls.Add(Me.ButtonMA4_Load)
        Me.TabPageMA4.Controls.Add(Me.Button4_einfügen)
        Me.TabPageMA4.Controls.Add(Me.ButtonMA4_Clear)
        Me.TabPageMA4.Controls.Add(Me.Button_Load_Text4)
        Me.TabPageMA4.Name = "TabPageMA4"
        Me.TabPageMA4.TabIndex = 37
        Me.TabPageMA4.Text = "Bild 4"
        Me.TabPageMA4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMA4.UseVisualStyleBackColor = True
        '
        'PBoxOriginal4
        '
        Me.PBoxOriginal4.Location = New System.Drawing.Point(5, 5)
        Me.PBoxOriginal4.Name = "PBoxOriginal4"
        Me.PBoxOriginal4.Size = New System.Drawing.Size(224, 224)
        Me.PBoxOriginal4.TabIndex = 38
        Me.PBoxOriginal4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PBoxOriginal4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'PBoxMA4_28
        '
        Me.PBoxMA4_28.Location = New System.Drawing.Point(236, 5)
        Me.PBoxMA4_28.Name = "PBoxMA4_28"
        Me.PBoxMA4_28.Size = New System.Drawing.Size(28, 28)
        Me.PBoxMA4_28.TabIndex = 39
        '
        'PBoxMA4_24
        '
        Me.PBoxMA4_24.Location = New System.Drawing.Point(236, 100)
        Me.PBoxMA4_24.Name = "PBoxMA4_24"
        Me.PBoxMA4_24.Size = New System.Drawing.Size(24, 24)
        Me.PBoxMA4_24.TabIndex = 40
        '
        'PBoxMA4_20
        '
        Me.PBoxMA4_20.Location = New System.Drawing.Point(236, 180)
        Me.PBoxMA4_20.Name = "PBoxMA4_20"
        Me.PBoxMA4_20.Size = New System.Drawing.Size(20, 20)
        Me.PBoxMA4_20.TabIndex = 41
        '
        'PBoxMA4_16
        '
        Me.PBoxMA4_16.Location = New System.Drawing.Point(300, 180)
        Me.PBoxMA4_16.Name = "PBoxMA4_16"
        Me.PBoxMA4_16.Size = New System.Drawing.Size(16, 16)
        Me.PBoxMA4_16.TabIndex = 42
        '
        'PBoxMA4_12
        '
        Me.PBoxMA4_12.Location = New System.Drawing.Point(345, 180)
        Me.PBoxMA4_12.Name = "PBoxMA4_12"
        Me.PBoxMA4_12.Size = New System.Drawing.Size(12, 12)
        Me.PBoxMA4_12.TabIndex = 43
        '
        'ButtonMA4_Load
        '
        Me.ButtonMA4_Load.Location = New System.Drawing.Point(5, 240)
        Me.ButtonMA4_Load.Name = "ButtonMA4_Load"
        Me.ButtonMA4_Load.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA4_Load.TabIndex = 44
        Me.ButtonMA4_Load.Text = "Laden"
        Me.ButtonMA4_Load.UseVisualStyleBackColor = True
        '
        'Button4_einfügen
        '
        Me.Button4_einfügen.Location = New System.Drawing.Point(105, 240)
        Me.Button4_einfügen.Name = "Button4_einfügen"
        Me.Button4_einfügen.Size = New System.Drawing.Size(95, 28)
        Me.Button4_einfügen.TabIndex = 45
        Me.Button4_einfügen.Text = "Einfügen"
        Me.Button4_einfügen.UseVisualStyleBackColor = True
        '
        'ButtonMA4_Clear
        '
        Me.ButtonMA4_Clear.Location = New System.Drawing.Point(205, 240)
        Me.ButtonMA4_Clear.Name = "ButtonMA4_Clear"
        Me.ButtonMA4_Clear.Size = New System.Drawing.Size(95, 28)
        Me.ButtonMA4_Clear.TabIndex = 46
        Me.ButtonMA4_Clear.Text = "Löschen"
        Me.ButtonMA4_Clear.UseVisualStyleBackColor = True
        '
        'Button_Load_Text4
        '
        Me.Button_Load_Text4.Location = New System.Drawing.Point(305, 240)
        Me.Button_Load_Text4.Name = "Button_Load_Text4"
        Me.Button_Load_Text4.Size = New System.Drawing.Size(95, 28)
        Me.Button_Load_Text4.TabIndex = 47
        Me.Button_Load_Text4.Text = "Text"
        Me.Button_Load_Text4.UseVisualStyleBackColor = True
        '
        'GroupBoxSymbolart
        '
        Me.GroupBoxSymbolart.Controls.Add(Me.PBoxSymbolart)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartES_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartES)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartRM_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartRM)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartRM2_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartRM2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA2_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA3_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA3)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA4_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartMA4)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartEA_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartEA)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartDA_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartDA)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartTA_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartTa)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartLeer_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartLeer)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartNC_2)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartNC)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartSperren)
        Me.GroupBoxSymbolart.Controls.Add(Me.Label14)
        Me.GroupBoxSymbolart.Controls.Add(Me.LabelSymbolartSS)
        Me.GroupBoxSymbolart.Location = New System.Drawing.Point(440, 5)
        Me.GroupBoxSymbolart.Name = "GroupBoxSymbolart"
        Me.GroupBoxSymbolart.Size = New System.Drawing.Size(250, 330)
        Me.GroupBoxSymbolart.TabIndex = 48
        Me.GroupBoxSymbolart.Text = "Symbolart"
        '
        'PBoxSymbolart
        '
        Me.PBoxSymbolart.Location = New System.Drawing.Point(8, 18)
        Me.PBoxSymbolart.Name = "PBoxSymbolart"
        Me.PBoxSymbolart.Size = New System.Drawing.Size(193, 193)
        Me.PBoxSymbolart.TabIndex = 49
        Me.PBoxSymbolart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartES_2
        '
        Me.LabelSymbolartES_2.Location = New System.Drawing.Point(8, 218)
        Me.LabelSymbolartES_2.Name = "LabelSymbolartES_2"
        Me.LabelSymbolartES_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartES_2.TabIndex = 50
        Me.LabelSymbolartES_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartES
        '
        Me.LabelSymbolartES.Location = New System.Drawing.Point(26, 218)
        Me.LabelSymbolartES.Name = "LabelSymbolartES"
        Me.LabelSymbolartES.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartES.TabIndex = 51
        Me.LabelSymbolartES.Text = "Einfach"
        '
        'LabelSymbolartRM_2
        '
        Me.LabelSymbolartRM_2.Location = New System.Drawing.Point(8, 236)
        Me.LabelSymbolartRM_2.Name = "LabelSymbolartRM_2"
        Me.LabelSymbolartRM_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartRM_2.TabIndex = 52
        Me.LabelSymbolartRM_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartRM
        '
        Me.LabelSymbolartRM.Location = New System.Drawing.Point(26, 236)
        Me.LabelSymbolartRM.Name = "LabelSymbolartRM"
        Me.LabelSymbolartRM.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartRM.TabIndex = 53
        Me.LabelSymbolartRM.Text = "Rückmelder"
        '
        'LabelSymbolartRM2_2
        '
        Me.LabelSymbolartRM2_2.Location = New System.Drawing.Point(8, 254)
        Me.LabelSymbolartRM2_2.Name = "LabelSymbolartRM2_2"
        Me.LabelSymbolartRM2_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartRM2_2.TabIndex = 54
        Me.LabelSymbolartRM2_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartRM2
        '
        Me.LabelSymbolartRM2.Location = New System.Drawing.Point(26, 254)
        Me.LabelSymbolartRM2.Name = "LabelSymbolartRM2"
        Me.LabelSymbolartRM2.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartRM2.TabIndex = 55
        Me.LabelSymbolartRM2.Text = "Rückm. 2"
        '
        'LabelSymbolartMA2_2
        '
        Me.LabelSymbolartMA2_2.Location = New System.Drawing.Point(8, 272)
        Me.LabelSymbolartMA2_2.Name = "LabelSymbolartMA2_2"
        Me.LabelSymbolartMA2_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartMA2_2.TabIndex = 56
        Me.LabelSymbolartMA2_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartMA2
        '
        Me.LabelSymbolartMA2.Location = New System.Drawing.Point(26, 272)
        Me.LabelSymbolartMA2.Name = "LabelSymbolartMA2"
        Me.LabelSymbolartMA2.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartMA2.TabIndex = 57
        Me.LabelSymbolartMA2.Text = "MA 2"
        '
        'LabelSymbolartMA3_2
        '
        Me.LabelSymbolartMA3_2.Location = New System.Drawing.Point(8, 290)
        Me.LabelSymbolartMA3_2.Name = "LabelSymbolartMA3_2"
        Me.LabelSymbolartMA3_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartMA3_2.TabIndex = 58
        Me.LabelSymbolartMA3_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartMA3
        '
        Me.LabelSymbolartMA3.Location = New System.Drawing.Point(26, 290)
        Me.LabelSymbolartMA3.Name = "LabelSymbolartMA3"
        Me.LabelSymbolartMA3.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartMA3.TabIndex = 59
        Me.LabelSymbolartMA3.Text = "MA 3"
        '
        'LabelSymbolartMA4_2
        '
        Me.LabelSymbolartMA4_2.Location = New System.Drawing.Point(8, 308)
        Me.LabelSymbolartMA4_2.Name = "LabelSymbolartMA4_2"
        Me.LabelSymbolartMA4_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartMA4_2.TabIndex = 60
        Me.LabelSymbolartMA4_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartMA4
        '
        Me.LabelSymbolartMA4.Location = New System.Drawing.Point(26, 308)
        Me.LabelSymbolartMA4.Name = "LabelSymbolartMA4"
        Me.LabelSymbolartMA4.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartMA4.TabIndex = 61
        Me.LabelSymbolartMA4.Text = "MA 4"
        '
        'LabelSymbolartEA_2
        '
        Me.LabelSymbolartEA_2.Location = New System.Drawing.Point(126, 218)
        Me.LabelSymbolartEA_2.Name = "LabelSymbolartEA_2"
        Me.LabelSymbolartEA_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartEA_2.TabIndex = 62
        Me.LabelSymbolartEA_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartEA
        '
        Me.LabelSymbolartEA.Location = New System.Drawing.Point(144, 218)
        Me.LabelSymbolartEA.Name = "LabelSymbolartEA"
        Me.LabelSymbolartEA.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartEA.TabIndex = 63
        Me.LabelSymbolartEA.Text = "Weiche"
        '
        'LabelSymbolartDA_2
        '
        Me.LabelSymbolartDA_2.Location = New System.Drawing.Point(126, 236)
        Me.LabelSymbolartDA_2.Name = "LabelSymbolartDA_2"
        Me.LabelSymbolartDA_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartDA_2.TabIndex = 64
        Me.LabelSymbolartDA_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartDA
        '
        Me.LabelSymbolartDA.Location = New System.Drawing.Point(144, 236)
        Me.LabelSymbolartDA.Name = "LabelSymbolartDA"
        Me.LabelSymbolartDA.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartDA.TabIndex = 65
        Me.LabelSymbolartDA.Text = "Dreiweg"
        '
        'LabelSymbolartTA_2
        '
        Me.LabelSymbolartTA_2.Location = New System.Drawing.Point(126, 254)
        Me.LabelSymbolartTA_2.Name = "LabelSymbolartTA_2"
        Me.LabelSymbolartTA_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartTA_2.TabIndex = 66
        Me.LabelSymbolartTA_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartTa
        '
        Me.LabelSymbolartTa.Location = New System.Drawing.Point(144, 254)
        Me.LabelSymbolartTa.Name = "LabelSymbolartTa"
        Me.LabelSymbolartTa.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartTa.TabIndex = 67
        Me.LabelSymbolartTa.Text = "Taster"
        '
        'LabelSymbolartLeer_2
        '
        Me.LabelSymbolartLeer_2.Location = New System.Drawing.Point(126, 272)
        Me.LabelSymbolartLeer_2.Name = "LabelSymbolartLeer_2"
        Me.LabelSymbolartLeer_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartLeer_2.TabIndex = 68
        Me.LabelSymbolartLeer_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartLeer
        '
        Me.LabelSymbolartLeer.Location = New System.Drawing.Point(144, 272)
        Me.LabelSymbolartLeer.Name = "LabelSymbolartLeer"
        Me.LabelSymbolartLeer.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartLeer.TabIndex = 69
        Me.LabelSymbolartLeer.Text = "Leer"
        '
        'LabelSymbolartNC_2
        '
        Me.LabelSymbolartNC_2.Location = New System.Drawing.Point(126, 290)
        Me.LabelSymbolartNC_2.Name = "LabelSymbolartNC_2"
        Me.LabelSymbolartNC_2.Size = New System.Drawing.Size(14, 14)
        Me.LabelSymbolartNC_2.TabIndex = 70
        Me.LabelSymbolartNC_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartNC
        '
        Me.LabelSymbolartNC.Location = New System.Drawing.Point(144, 290)
        Me.LabelSymbolartNC.Name = "LabelSymbolartNC"
        Me.LabelSymbolartNC.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartNC.TabIndex = 71
        Me.LabelSymbolartNC.Text = "Keine Änd."
        '
        'LabelSymbolartSperren
        '
        Me.LabelSymbolartSperren.Location = New System.Drawing.Point(126, 308)
        Me.LabelSymbolartSperren.Name = "LabelSymbolartSperren"
        Me.LabelSymbolartSperren.Size = New System.Drawing.Size(96, 15)
        Me.LabelSymbolartSperren.TabIndex = 72
        Me.LabelSymbolartSperren.Text = "Gesperrt"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(208, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 14)
        Me.Label14.TabIndex = 73
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'LabelSymbolartSS
        '
        Me.LabelSymbolartSS.Location = New System.Drawing.Point(205, 36)
        Me.LabelSymbolartSS.Name = "LabelSymbolartSS"
        Me.LabelSymbolartSS.Size = New System.Drawing.Size(40, 15)
        Me.LabelSymbolartSS.TabIndex = 74
        Me.LabelSymbolartSS.Text = "Sonder"
        '
        'GroupBoxGitter
        '
        Me.GroupBoxGitter.Controls.Add(Me.RButtonGitter_Off)
        Me.GroupBoxGitter.Controls.Add(Me.RButtonGitter_Punkte)
        Me.GroupBoxGitter.Controls.Add(Me.RButtonGitter_Linie)
        Me.GroupBoxGitter.Controls.Add(Me.Panel4)
        Me.GroupBoxGitter.Location = New System.Drawing.Point(695, 5)
        Me.GroupBoxGitter.Name = "GroupBoxGitter"
        Me.GroupBoxGitter.Size = New System.Drawing.Size(200, 105)
        Me.GroupBoxGitter.TabIndex = 75
        Me.GroupBoxGitter.Text = "Gitter"
        '
        'RButtonGitter_Off
        '
        Me.RButtonGitter_Off.Location = New System.Drawing.Point(8, 18)
        Me.RButtonGitter_Off.Name = "RButtonGitter_Off"
        Me.RButtonGitter_Off.Size = New System.Drawing.Size(90, 20)
        Me.RButtonGitter_Off.TabIndex = 76
        Me.RButtonGitter_Off.Text = "aus"
        Me.RButtonGitter_Off.AutoSize = False
        '
        'RButtonGitter_Punkte
        '
        Me.RButtonGitter_Punkte.Location = New System.Drawing.Point(8, 40)
        Me.RButtonGitter_Punkte.Name = "RButtonGitter_Punkte"
        Me.RButtonGitter_Punkte.Size = New System.Drawing.Size(90, 20)
        Me.RButtonGitter_Punkte.TabIndex = 77
        Me.RButtonGitter_Punkte.Text = "Punkte"
        Me.RButtonGitter_Punkte.AutoSize = False
        '
        'RButtonGitter_Linie
        '
        Me.RButtonGitter_Linie.Location = New System.Drawing.Point(8, 62)
        Me.RButtonGitter_Linie.Name = "RButtonGitter_Linie"
        Me.RButtonGitter_Linie.Size = New System.Drawing.Size(90, 20)
        Me.RButtonGitter_Linie.TabIndex = 78
        Me.RButtonGitter_Linie.Text = "Linie"
        Me.RButtonGitter_Linie.AutoSize = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RButtonGitter_schwarz)
        Me.Panel4.Controls.Add(Me.RButtonGitter_weiss)
        Me.Panel4.Controls.Add(Me.RButtonGitter_rot)
        Me.Panel4.Location = New System.Drawing.Point(100, 14)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(95, 86)
        Me.Panel4.TabIndex = 79
        '
        'RButtonGitter_schwarz
        '
        Me.RButtonGitter_schwarz.Location = New System.Drawing.Point(4, 4)
        Me.RButtonGitter_schwarz.Name = "RButtonGitter_schwarz"
        Me.RButtonGitter_schwarz.Size = New System.Drawing.Size(85, 20)
        Me.RButtonGitter_schwarz.TabIndex = 80
        Me.RButtonGitter_schwarz.Text = "schwarz"
        Me.RButtonGitter_schwarz.AutoSize = False
        '
        'RButtonGitter_weiss
        '
        Me.RButtonGitter_weiss.Location = New System.Drawing.Point(4, 26)
        Me.RButtonGitter_weiss.Name = "RButtonGitter_weiss"
        Me.RButtonGitter_weiss.Size = New System.Drawing.Size(85, 20)
        Me.RButtonGitter_weiss.TabIndex = 81
        Me.RButtonGitter_weiss.Text = "weiß"
        Me.RButtonGitter_weiss.AutoSize = False
        '
        'RButtonGitter_rot
        '
        Me.RButtonGitter_rot.Location = New System.Drawing.Point(4, 48)
        Me.RButtonGitter_rot.Name = "RButtonGitter_rot"
        Me.RButtonGitter_rot.Size = New System.Drawing.Size(85, 20)
        Me.RButtonGitter_rot.TabIndex = 82
        Me.RButtonGitter_rot.Text = "rot"
        Me.RButtonGitter_rot.AutoSize = False
        '
        'GroupBoxAusrichtung
        '
        Me.GroupBoxAusrichtung.Controls.Add(Me.RButtonZentriert)
        Me.GroupBoxAusrichtung.Controls.Add(Me.RButtonOL)
        Me.GroupBoxAusrichtung.Controls.Add(Me.RButtonOR)
        Me.GroupBoxAusrichtung.Controls.Add(Me.RButtonUL)
        Me.GroupBoxAusrichtung.Controls.Add(Me.RButtonUR)
        Me.GroupBoxAusrichtung.Location = New System.Drawing.Point(695, 112)
        Me.GroupBoxAusrichtung.Name = "GroupBoxAusrichtung"
        Me.GroupBoxAusrichtung.Size = New System.Drawing.Size(200, 80)
        Me.GroupBoxAusrichtung.TabIndex = 83
        Me.GroupBoxAusrichtung.Text = "Ausrichtung"
        '
        'RButtonZentriert
        '
        Me.RButtonZentriert.Location = New System.Drawing.Point(8, 18)
        Me.RButtonZentriert.Name = "RButtonZentriert"
        Me.RButtonZentriert.Size = New System.Drawing.Size(90, 20)
        Me.RButtonZentriert.TabIndex = 84
        Me.RButtonZentriert.Text = "zentriert"
        Me.RButtonZentriert.AutoSize = False
        '
        'RButtonOL
        '
        Me.RButtonOL.Location = New System.Drawing.Point(8, 38)
        Me.RButtonOL.Name = "RButtonOL"
        Me.RButtonOL.Size = New System.Drawing.Size(90, 20)
        Me.RButtonOL.TabIndex = 85
        Me.RButtonOL.Text = "oben links"
        Me.RButtonOL.AutoSize = False
        '
        'RButtonOR
        '
        Me.RButtonOR.Location = New System.Drawing.Point(100, 38)
        Me.RButtonOR.Name = "RButtonOR"
        Me.RButtonOR.Size = New System.Drawing.Size(95, 20)
        Me.RButtonOR.TabIndex = 86
        Me.RButtonOR.Text = "oben rechts"
        Me.RButtonOR.AutoSize = False
        '
        'RButtonUL
        '
        Me.RButtonUL.Location = New System.Drawing.Point(8, 56)
        Me.RButtonUL.Name = "RButtonUL"
        Me.RButtonUL.Size = New System.Drawing.Size(90, 20)
        Me.RButtonUL.TabIndex = 87
        Me.RButtonUL.Text = "unten links"
        Me.RButtonUL.AutoSize = False
        '
        'RButtonUR
        '
        Me.RButtonUR.Location = New System.Drawing.Point(100, 56)
        Me.RButtonUR.Name = "RButtonUR"
        Me.RButtonUR.Size = New System.Drawing.Size(95, 20)
        Me.RButtonUR.TabIndex = 88
        Me.RButtonUR.Text = "unten rechts"
        Me.RButtonUR.AutoSize = False
        '
        'GroupBoxFläche
        '
        Me.GroupBoxFläche.Controls.Add(Me.LabelX)
        Me.GroupBoxFläche.Controls.Add(Me.NumericUD_X)
        Me.GroupBoxFläche.Controls.Add(Me.LabelY)
        Me.GroupBoxFläche.Controls.Add(Me.NumericUD_Y)
        Me.GroupBoxFläche.Location = New System.Drawing.Point(695, 195)
        Me.GroupBoxFläche.Name = "GroupBoxFläche"
        Me.GroupBoxFläche.Size = New System.Drawing.Size(200, 55)
        Me.GroupBoxFläche.TabIndex = 89
        Me.GroupBoxFläche.Text = "Größe (Felder)"
        '
        'LabelX
        '
        Me.LabelX.Location = New System.Drawing.Point(8, 24)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(20, 15)
        Me.LabelX.TabIndex = 90
        Me.LabelX.Text = "X"
        '
        'NumericUD_X
        '
        Me.NumericUD_X.Location = New System.Drawing.Point(28, 20)
        Me.NumericUD_X.Name = "NumericUD_X"
        Me.NumericUD_X.Size = New System.Drawing.Size(55, 22)
        Me.NumericUD_X.TabIndex = 91
        '
        'LabelY
        '
        Me.LabelY.Location = New System.Drawing.Point(100, 24)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(20, 15)
        Me.LabelY.TabIndex = 92
        Me.LabelY.Text = "Y"
        '
        'NumericUD_Y
        '
        Me.NumericUD_Y.Location = New System.Drawing.Point(120, 20)
        Me.NumericUD_Y.Name = "NumericUD_Y"
        Me.NumericUD_Y.Size = New System.Drawing.Size(55, 22)
        Me.NumericUD_Y.TabIndex = 93
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button_RotLinks)
        Me.GroupBox1.Controls.Add(Me.Button_RotRechts)
        Me.GroupBox1.Controls.Add(Me.Button_MirVertikal)
        Me.GroupBox1.Controls.Add(Me.Button_MirHorizontal)
        Me.GroupBox1.Location = New System.Drawing.Point(695, 253)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 82)
        Me.GroupBox1.TabIndex = 94
        Me.GroupBox1.Text = "Drehen und Spiegeln"
        '
        'Button_RotLinks
        '
        Me.Button_RotLinks.Location = New System.Drawing.Point(8, 18)
        Me.Button_RotLinks.Name = "Button_RotLinks"
        Me.Button_RotLinks.Size = New System.Drawing.Size(90, 28)
        Me.Button_RotLinks.TabIndex = 95
        Me.Button_RotLinks.Text = "90° links"
        Me.Button_RotLinks.UseVisualStyleBackColor = True
        '
        'Button_RotRechts
        '
        Me.Button_RotRechts.Location = New System.Drawing.Point(102, 18)
        Me.Button_RotRechts.Name = "Button_RotRechts"
        Me.Button_RotRechts.Size = New System.Drawing.Size(90, 28)
        Me.Button_RotRechts.TabIndex = 96
        Me.Button_RotRechts.Text = "90° rechts"
        Me.Button_RotRechts.UseVisualStyleBackColor = True
        '
        'Button_MirVertikal
        '
        Me.Button_MirVertikal.Location = New System.Drawing.Point(8, 48)
        Me.Button_MirVertikal.Name = "Button_MirVertikal"
        Me.Button_MirVertikal.Size = New System.Drawing.Size(90, 28)
        Me.Button_MirVertikal.TabIndex = 97
        Me.Button_MirVertikal.Text = "vertikal"
        Me.Button_MirVertikal.UseVisualStyleBackColor = True
        '
        'Button_MirHorizontal
        '
        Me.Button_MirHorizontal.Location = New System.Drawing.Point(102, 48)
        Me.Button_MirHorizontal.Name = "Button_MirHorizontal"
        Me.Button_MirHorizontal.Size = New System.Drawing.Size(90, 28)
        Me.Button_MirHorizontal.TabIndex = 98
        Me.Button_MirHorizontal.Text = "horizontal"
        Me.Button_MirHorizontal.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBoxSymbolname)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.CB_Kategorie)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextBoxNotiz)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ComboBoxColor)
        Me.GroupBox2.Controls.Add(Me.Button_Standardfarbe)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.LabelSaveSymbol)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 340)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(430, 240)
        Me.GroupBox2.TabIndex = 99
        Me.GroupBox2.Text = "Symbol"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "Name"
        '
        'TextBoxSymbolname
        '
        Me.TextBoxSymbolname.Location = New System.Drawing.Point(90, 20)
        Me.TextBoxSymbolname.Name = "TextBoxSymbolname"
        Me.TextBoxSymbolname.Size = New System.Drawing.Size(330, 22)
        Me.TextBoxSymbolname.TabIndex = 101
        Me.TextBoxSymbolname.MaxLength = 40
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 15)
        Me.Label13.TabIndex = 102
        Me.Label13.Text = "Kategorie"
        '
        'CB_Kategorie
        '
        Me.CB_Kategorie.Location = New System.Drawing.Point(90, 48)
        Me.CB_Kategorie.Name = "CB_Kategorie"
        Me.CB_Kategorie.Size = New System.Drawing.Size(330, 22)
        Me.CB_Kategorie.TabIndex = 103
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 15)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Notiz"
        '
        'TextBoxNotiz
        '
        Me.TextBoxNotiz.Location = New System.Drawing.Point(90, 76)
        Me.TextBoxNotiz.Name = "TextBoxNotiz"
        Me.TextBoxNotiz.Size = New System.Drawing.Size(330, 90)
        Me.TextBoxNotiz.TabIndex = 105
        Me.TextBoxNotiz.Multiline = True
        Me.TextBoxNotiz.MaxLength = 200
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 178)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 15)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "Hintergrund"
        '
        'ComboBoxColor
        '
        Me.ComboBoxColor.Location = New System.Drawing.Point(90, 174)
        Me.ComboBoxColor.Name = "ComboBoxColor"
        Me.ComboBoxColor.Size = New System.Drawing.Size(200, 22)
        Me.ComboBoxColor.TabIndex = 107
        Me.ComboBoxColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Button_Standardfarbe
        '
        Me.Button_Standardfarbe.Location = New System.Drawing.Point(296, 172)
        Me.Button_Standardfarbe.Name = "Button_Standardfarbe"
        Me.Button_Standardfarbe.Size = New System.Drawing.Size(124, 26)
        Me.Button_Standardfarbe.TabIndex = 108
        Me.Button_Standardfarbe.Text = "Standardfarbe"
        Me.Button_Standardfarbe.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 210)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 15)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Gespeichert:"
        '
        'LabelSaveSymbol
        '
        Me.LabelSaveSymbol.Location = New System.Drawing.Point(130, 210)
        Me.LabelSaveSymbol.Name = "LabelSaveSymbol"
        Me.LabelSaveSymbol.Size = New System.Drawing.Size(60, 15)
        Me.LabelSaveSymbol.TabIndex = 110
        Me.LabelSaveSymbol.Text = "0"
        '
        'GroupBoxErstellen
        '
        Me.GroupBoxErstellen.Controls.Add(Me.Label7)
        Me.GroupBoxErstellen.Location = New System.Drawing.Point(440, 340)
        Me.GroupBoxErstellen.Name = "GroupBoxErstellen"
        Me.GroupBoxErstellen.Size = New System.Drawing.Size(455, 240)
        Me.GroupBoxErstellen.TabIndex = 111
        Me.GroupBoxErstellen.Text = "Symbol erstellen"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(440, 210)
        Me.Label7.TabIndex = 112
        Me.Label7.Text = "1. Bilder laden oder einfügen, Text hinzufügen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Größe, Ausrichtung und Symbolart der Felder festlegen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3. Symbol speichern und in eine Symboltabelle übertragen."
        '
        'PanelSzT
        '
        Me.PanelSzT.Controls.Add(Me.GroupBox3)
        Me.PanelSzT.Controls.Add(Me.GroupBox4)
        Me.PanelSzT.Controls.Add(Me.Label1)
        Me.PanelSzT.Controls.Add(Me.DGV_Projekte)
        Me.PanelSzT.Controls.Add(Me.Label16)
        Me.PanelSzT.Controls.Add(Me.DGV_Soll)
        Me.PanelSzT.Controls.Add(Me.Label17)
        Me.PanelSzT.Controls.Add(Me.DGV_Haben)
        Me.PanelSzT.Controls.Add(Me.Label18)
        Me.PanelSzT.Controls.Add(Me.DGV_Haben2)
        Me.PanelSzT.Controls.Add(Me.ProgressBar1)
        Me.PanelSzT.Controls.Add(Me.PBox_Anzeige)
        Me.PanelSzT.Controls.Add(Me.Label19)
        Me.PanelSzT.Controls.Add(Me.TextBoxKategorieanzeige)
        Me.PanelSzT.Controls.Add(Me.Label20)
        Me.PanelSzT.Controls.Add(Me.TextBoxNotizanzeige)
        Me.PanelSzT.Controls.Add(Me.Label21)
        Me.PanelSzT.Controls.Add(Me.DGV_Übertrag)
        Me.PanelSzT.Controls.Add(Me.ButtonÜbertrag)
        Me.PanelSzT.Controls.Add(Me.PBox12)
        Me.PanelSzT.Controls.Add(Me.PBox16)
        Me.PanelSzT.Controls.Add(Me.PBox20)
        Me.PanelSzT.Controls.Add(Me.PBox24)
        Me.PanelSzT.Controls.Add(Me.PBox28)
        Me.PanelSzT.Controls.Add(Me.PBoxSymbol)
        Me.PanelSzT.Location = New System.Drawing.Point(0, 25)
        Me.PanelSzT.Name = "PanelSzT"
        Me.PanelSzT.Size = New System.Drawing.Size(900, 585)
        Me.PanelSzT.TabIndex = 113
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label_WDPVerz)
        Me.GroupBox3.Controls.Add(Me.Button_Verzeichnis)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 55)
        Me.GroupBox3.TabIndex = 114
        Me.GroupBox3.Text = "WDP-Verzeichnis"
        '
        'Label_WDPVerz
        '
        Me.Label_WDPVerz.Location = New System.Drawing.Point(8, 24)
        Me.Label_WDPVerz.Name = "Label_WDPVerz"
        Me.Label_WDPVerz.Size = New System.Drawing.Size(335, 18)
        Me.Label_WDPVerz.TabIndex = 115
        Me.Label_WDPVerz.AutoEllipsis = True
        '
        'Button_Verzeichnis
        '
        Me.Button_Verzeichnis.Location = New System.Drawing.Point(350, 18)
        Me.Button_Verzeichnis.Name = "Button_Verzeichnis"
        Me.Button_Verzeichnis.Size = New System.Drawing.Size(84, 28)
        Me.Button_Verzeichnis.TabIndex = 116
        Me.Button_Verzeichnis.Text = "Ändern"
        Me.Button_Verzeichnis.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.CB_Usertabellen)
        Me.GroupBox4.Controls.Add(Me.Button_Tabelle_erstellen)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 63)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(440, 85)
        Me.GroupBox4.TabIndex = 117
        Me.GroupBox4.Text = "User-Symboltabelle"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "Tabelle"
        '
        'CB_Usertabellen
        '
        Me.CB_Usertabellen.Location = New System.Drawing.Point(70, 20)
        Me.CB_Usertabellen.Name = "CB_Usertabellen"
        Me.CB_Usertabellen.Size = New System.Drawing.Size(364, 22)
        Me.CB_Usertabellen.TabIndex = 119
        Me.CB_Usertabellen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Button_Tabelle_erstellen
        '
        Me.Button_Tabelle_erstellen.Location = New System.Drawing.Point(8, 50)
        Me.Button_Tabelle_erstellen.Name = "Button_Tabelle_erstellen"
        Me.Button_Tabelle_erstellen.Size = New System.Drawing.Size(150, 28)
        Me.Button_Tabelle_erstellen.TabIndex = 120
        Me.Button_Tabelle_erstellen.Text = "Neue Tabelle"
        Me.Button_Tabelle_erstellen.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(164, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 28)
        Me.Button1.TabIndex = 121
        Me.Button1.Text = "Tabelle neu einlesen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 15)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "Projekte mit dieser Tabelle"
        '
        'DGV_Projekte
        '
        Me.DGV_Projekte.Location = New System.Drawing.Point(5, 170)
        Me.DGV_Projekte.Name = "DGV_Projekte"
        Me.DGV_Projekte.Size = New System.Drawing.Size(440, 150)
        Me.DGV_Projekte.TabIndex = 123
        Me.DGV_Projekte.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn10})
        Me.DGV_Projekte.AllowUserToAddRows = False
        Me.DGV_Projekte.AllowUserToDeleteRows = False
        Me.DGV_Projekte.AllowUserToResizeRows = False
        Me.DGV_Projekte.RowHeadersVisible = False
        Me.DGV_Projekte.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Projekte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Projekte.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Projekte.MultiSelect = False
        Me.DGV_Projekte.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Projekt"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Symbole"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 60
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(5, 325)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(145, 15)
        Me.Label16.TabIndex = 124
        Me.Label16.Text = "benötigt"
        '
        'DGV_Soll
        '
        Me.DGV_Soll.Location = New System.Drawing.Point(5, 343)
        Me.DGV_Soll.Name = "DGV_Soll"
        Me.DGV_Soll.Size = New System.Drawing.Size(145, 150)
        Me.DGV_Soll.TabIndex = 125
        Me.DGV_Soll.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DGV_Soll.AllowUserToAddRows = False
        Me.DGV_Soll.AllowUserToDeleteRows = False
        Me.DGV_Soll.AllowUserToResizeRows = False
        Me.DGV_Soll.RowHeadersVisible = False
        Me.DGV_Soll.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Soll.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Soll.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Soll.MultiSelect = False
        Me.DGV_Soll.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Anz."
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 40
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 24
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Symboltyp"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(155, 325)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(145, 15)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "frei"
        '
        'DGV_Haben
        '
        Me.DGV_Haben.Location = New System.Drawing.Point(155, 343)
        Me.DGV_Haben.Name = "DGV_Haben"
        Me.DGV_Haben.Size = New System.Drawing.Size(145, 150)
        Me.DGV_Haben.TabIndex = 127
        Me.DGV_Haben.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Anzahl, Me.Column_trenn, Me.Column_Symboltyp})
        Me.DGV_Haben.AllowUserToAddRows = False
        Me.DGV_Haben.AllowUserToDeleteRows = False
        Me.DGV_Haben.AllowUserToResizeRows = False
        Me.DGV_Haben.RowHeadersVisible = False
        Me.DGV_Haben.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Haben.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Haben.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Haben.MultiSelect = False
        Me.DGV_Haben.ReadOnly = True
        '
        'Column_Anzahl
        '
        Me.Column_Anzahl.HeaderText = "Anz."
        Me.Column_Anzahl.Name = "Column_Anzahl"
        Me.Column_Anzahl.Width = 40
        Me.Column_Anzahl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column_trenn
        '
        Me.Column_trenn.HeaderText = ""
        Me.Column_trenn.Name = "Column_trenn"
        Me.Column_trenn.Width = 24
        Me.Column_trenn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column_Symboltyp
        '
        Me.Column_Symboltyp.HeaderText = "Symboltyp"
        Me.Column_Symboltyp.Name = "Column_Symboltyp"
        Me.Column_Symboltyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Symboltyp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(305, 325)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(140, 15)
        Me.Label18.TabIndex = 128
        Me.Label18.Text = "frei (Symbolnummern)"
        '
        'DGV_Haben2
        '
        Me.DGV_Haben2.Location = New System.Drawing.Point(305, 343)
        Me.DGV_Haben2.Name = "DGV_Haben2"
        Me.DGV_Haben2.Size = New System.Drawing.Size(140, 150)
        Me.DGV_Haben2.TabIndex = 129
        Me.DGV_Haben2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.DGV_Haben2.AllowUserToAddRows = False
        Me.DGV_Haben2.AllowUserToDeleteRows = False
        Me.DGV_Haben2.AllowUserToResizeRows = False
        Me.DGV_Haben2.RowHeadersVisible = False
        Me.DGV_Haben2.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Haben2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Haben2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Haben2.MultiSelect = False
        Me.DGV_Haben2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Anz."
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 40
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = ""
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 24
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Symboltyp"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(5, 500)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(440, 20)
        Me.ProgressBar1.TabIndex = 130
        Me.ProgressBar1.Visible = False
        '
        'PBox_Anzeige
        '
        Me.PBox_Anzeige.Location = New System.Drawing.Point(455, 5)
        Me.PBox_Anzeige.Name = "PBox_Anzeige"
        Me.PBox_Anzeige.Size = New System.Drawing.Size(224, 224)
        Me.PBox_Anzeige.TabIndex = 131
        Me.PBox_Anzeige.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(690, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(200, 15)
        Me.Label19.TabIndex = 132
        Me.Label19.Text = "Kategorie"
        '
        'TextBoxKategorieanzeige
        '
        Me.TextBoxKategorieanzeige.Location = New System.Drawing.Point(690, 23)
        Me.TextBoxKategorieanzeige.Name = "TextBoxKategorieanzeige"
        Me.TextBoxKategorieanzeige.Size = New System.Drawing.Size(205, 22)
        Me.TextBoxKategorieanzeige.TabIndex = 133
        Me.TextBoxKategorieanzeige.ReadOnly = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(690, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(200, 15)
        Me.Label20.TabIndex = 134
        Me.Label20.Text = "Notiz"
        '
        'TextBoxNotizanzeige
        '
        Me.TextBoxNotizanzeige.Location = New System.Drawing.Point(690, 70)
        Me.TextBoxNotizanzeige.Name = "TextBoxNotizanzeige"
        Me.TextBoxNotizanzeige.Size = New System.Drawing.Size(205, 159)
        Me.TextBoxNotizanzeige.TabIndex = 135
        Me.TextBoxNotizanzeige.ReadOnly = True
        Me.TextBoxNotizanzeige.Multiline = True
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(455, 235)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(300, 15)
        Me.Label21.TabIndex = 136
        Me.Label21.Text = "Felder des Symbols"
        '
        'DGV_Übertrag
        '
        Me.DGV_Übertrag.Location = New System.Drawing.Point(455, 253)
        Me.DGV_Übertrag.Name = "DGV_Übertrag"
        Me.DGV_Übertrag.Size = New System.Drawing.Size(440, 280)
        Me.DGV_Übertrag.TabIndex = 137
        Me.DGV_Übertrag.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Spalte1, Me.Spalte2, Me.Spalte3, Me.Spalte4, Me.Spalte5, Me.Spalte6, Me.Spalte7})
        Me.DGV_Übertrag.AllowUserToAddRows = False
        Me.DGV_Übertrag.AllowUserToDeleteRows = False
        Me.DGV_Übertrag.AllowUserToResizeRows = False
        Me.DGV_Übertrag.RowHeadersVisible = False
        Me.DGV_Übertrag.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Übertrag.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Übertrag.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Übertrag.MultiSelect = False
        Me.DGV_Übertrag.ReadOnly = True
        '
        'Spalte1
        '
        Me.Spalte1.HeaderText = "Feld"
        Me.Spalte1.Name = "Spalte1"
        Me.Spalte1.Width = 40
        Me.Spalte1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Spalte2
        '
        Me.Spalte2.HeaderText = ""
        Me.Spalte2.Name = "Spalte2"
        Me.Spalte2.Width = 24
        Me.Spalte2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'Spalte3
        '
        Me.Spalte3.HeaderText = "Zeile"
        Me.Spalte3.Name = "Spalte3"
        Me.Spalte3.Width = 40
        Me.Spalte3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Spalte4
        '
        Me.Spalte4.HeaderText = "Spalte"
        Me.Spalte4.Name = "Spalte4"
        Me.Spalte4.Width = 45
        Me.Spalte4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Spalte5
        '
        Me.Spalte5.HeaderText = "Art"
        Me.Spalte5.Name = "Spalte5"
        Me.Spalte5.Width = 35
        Me.Spalte5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Spalte6
        '
        Me.Spalte6.HeaderText = "Bild"
        Me.Spalte6.Name = "Spalte6"
        Me.Spalte6.Width = 60
        Me.Spalte6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Spalte7
        '
        Me.Spalte7.HeaderText = "Symbolnr."
        Me.Spalte7.Name = "Spalte7"
        Me.Spalte7.Width = 65
        Me.Spalte7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ButtonÜbertrag
        '
        Me.ButtonÜbertrag.Location = New System.Drawing.Point(455, 540)
        Me.ButtonÜbertrag.Name = "ButtonÜbertrag"
        Me.ButtonÜbertrag.Size = New System.Drawing.Size(200, 35)
        Me.ButtonÜbertrag.TabIndex = 138
        Me.ButtonÜbertrag.Text = "In Tabelle übertragen"
        Me.ButtonÜbertrag.UseVisualStyleBackColor = True
        '
        'PBox12
        '
        Me.PBox12.Location = New System.Drawing.Point(0, 0)
        Me.PBox12.Name = "PBox12"
        Me.PBox12.Size = New System.Drawing.Size(30, 30)
        Me.PBox12.TabIndex = 139
        Me.PBox12.Visible = False
        '
        'PBox16
        '
        Me.PBox16.Location = New System.Drawing.Point(0, 0)
        Me.PBox16.Name = "PBox16"
        Me.PBox16.Size = New System.Drawing.Size(30, 30)
        Me.PBox16.TabIndex = 140
        Me.PBox16.Visible = False
        '
        'PBox20
        '
        Me.PBox20.Location = New System.Drawing.Point(0, 0)
        Me.PBox20.Name = "PBox20"
        Me.PBox20.Size = New System.Drawing.Size(30, 30)
        Me.PBox20.TabIndex = 141
        Me.PBox20.Visible = False
        '
        'PBox24
        '
        Me.PBox24.Location = New System.Drawing.Point(0, 0)
        Me.PBox24.Name = "PBox24"
        Me.PBox24.Size = New System.Drawing.Size(30, 30)
        Me.PBox24.TabIndex = 142
        Me.PBox24.Visible = False
        '
        'PBox28
        '
        Me.PBox28.Location = New System.Drawing.Point(0, 0)
        Me.PBox28.Name = "PBox28"
        Me.PBox28.Size = New System.Drawing.Size(30, 30)
        Me.PBox28.TabIndex = 143
        Me.PBox28.Visible = False
        '
        'PBoxSymbol
        '
        Me.PBoxSymbol.Location = New System.Drawing.Point(0, 0)
        Me.PBoxSymbol.Name = "PBoxSymbol"
        Me.PBoxSymbol.Size = New System.Drawing.Size(30, 30)
        Me.PBoxSymbol.TabIndex = 144
        Me.PBoxSymbol.Visible = False
        '
        'PanelTabClear
        '
        Me.PanelTabClear.Controls.Add(Me.Label8)
        Me.PanelTabClear.Controls.Add(Me.DGV_freieSymbole)
        Me.PanelTabClear.Controls.Add(Me.Label9)
        Me.PanelTabClear.Controls.Add(Me.DGV_belegteSymbole)
        Me.PanelTabClear.Controls.Add(Me.Panel5)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy0)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy1)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy2)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy3)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy4)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy5)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy6)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy7)
        Me.PanelTabClear.Controls.Add(Me.PB_Sy8)
        Me.PanelTabClear.Controls.Add(Me.PBoxAnzeige)
        Me.PanelTabClear.Location = New System.Drawing.Point(0, 25)
        Me.PanelTabClear.Name = "PanelTabClear"
        Me.PanelTabClear.Size = New System.Drawing.Size(900, 585)
        Me.PanelTabClear.TabIndex = 145
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(5, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(300, 15)
        Me.Label8.TabIndex = 146
        Me.Label8.Text = "Freie Symbole"
        '
        'DGV_freieSymbole
        '
        Me.DGV_freieSymbole.Location = New System.Drawing.Point(5, 23)
        Me.DGV_freieSymbole.Name = "DGV_freieSymbole"
        Me.DGV_freieSymbole.Size = New System.Drawing.Size(440, 470)
        Me.DGV_freieSymbole.TabIndex = 147
        Me.DGV_freieSymbole.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn11, Me.Typ1, Me.Clear1, Me.Column1, Me.Belegt1})
        Me.DGV_freieSymbole.AllowUserToAddRows = False
        Me.DGV_freieSymbole.AllowUserToDeleteRows = False
        Me.DGV_freieSymbole.AllowUserToResizeRows = False
        Me.DGV_freieSymbole.RowHeadersVisible = False
        Me.DGV_freieSymbole.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_freieSymbole.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_freieSymbole.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_freieSymbole.MultiSelect = False
        Me.DGV_freieSymbole.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Nr."
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 45
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Width = 24
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Typ1
        '
        Me.Typ1.HeaderText = "Typ"
        Me.Typ1.Name = "Typ1"
        Me.Typ1.Width = 80
        Me.Typ1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Clear1
        '
        Me.Clear1.HeaderText = "Löschen"
        Me.Clear1.Name = "Clear1"
        Me.Clear1.Width = 55
        '
        'Column1
        '
        Me.Column1.HeaderText = "SyTy"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 40
        Me.Column1.Visible = False
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Belegt1
        '
        Me.Belegt1.HeaderText = "Belegt"
        Me.Belegt1.Name = "Belegt1"
        Me.Belegt1.Width = 50
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(455, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(300, 15)
        Me.Label9.TabIndex = 148
        Me.Label9.Text = "Belegte Symbole"
        '
        'DGV_belegteSymbole
        '
        Me.DGV_belegteSymbole.Location = New System.Drawing.Point(455, 23)
        Me.DGV_belegteSymbole.Name = "DGV_belegteSymbole"
        Me.DGV_belegteSymbole.Size = New System.Drawing.Size(440, 470)
        Me.DGV_belegteSymbole.TabIndex = 149
        Me.DGV_belegteSymbole.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn9, Me.Typ2, Me.Clear2, Me.SyTy})
        Me.DGV_belegteSymbole.AllowUserToAddRows = False
        Me.DGV_belegteSymbole.AllowUserToDeleteRows = False
        Me.DGV_belegteSymbole.AllowUserToResizeRows = False
        Me.DGV_belegteSymbole.RowHeadersVisible = False
        Me.DGV_belegteSymbole.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_belegteSymbole.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_belegteSymbole.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_belegteSymbole.MultiSelect = False
        Me.DGV_belegteSymbole.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Nr."
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 45
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Width = 24
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Typ2
        '
        Me.Typ2.HeaderText = "Typ"
        Me.Typ2.Name = "Typ2"
        Me.Typ2.Width = 80
        Me.Typ2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Clear2
        '
        Me.Clear2.HeaderText = "Löschen"
        Me.Clear2.Name = "Clear2"
        Me.Clear2.Width = 55
        '
        'SyTy
        '
        Me.SyTy.HeaderText = "SyTy"
        Me.SyTy.Name = "SyTy"
        Me.SyTy.Width = 40
        Me.SyTy.Visible = False
        Me.SyTy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.CheckBox_verwendeteSymbole)
        Me.Panel5.Controls.Add(Me.CheckBox_elementareSymbole)
        Me.Panel5.Controls.Add(Me.CBox_Abwahl)
        Me.Panel5.Controls.Add(Me.Panel_Abwahl)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Button_ResetAuswahl)
        Me.Panel5.Controls.Add(Me.Button_Clear)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.ProgressBar2)
        Me.Panel5.Location = New System.Drawing.Point(5, 497)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(890, 85)
        Me.Panel5.TabIndex = 150
        '
        'CheckBox_verwendeteSymbole
        '
        Me.CheckBox_verwendeteSymbole.Location = New System.Drawing.Point(0, 4)
        Me.CheckBox_verwendeteSymbole.Name = "CheckBox_verwendeteSymbole"
        Me.CheckBox_verwendeteSymbole.Size = New System.Drawing.Size(240, 20)
        Me.CheckBox_verwendeteSymbole.TabIndex = 151
        Me.CheckBox_verwendeteSymbole.Text = "nur unbenutzte Symbole"
        Me.CheckBox_verwendeteSymbole.AutoSize = False
        '
        'CheckBox_elementareSymbole
        '
        Me.CheckBox_elementareSymbole.Location = New System.Drawing.Point(0, 28)
        Me.CheckBox_elementareSymbole.Name = "CheckBox_elementareSymbole"
        Me.CheckBox_elementareSymbole.Size = New System.Drawing.Size(240, 20)
        Me.CheckBox_elementareSymbole.TabIndex = 152
        Me.CheckBox_elementareSymbole.Text = "keine elementaren Symbole"
        Me.CheckBox_elementareSymbole.AutoSize = False
        '
        'CBox_Abwahl
        '
        Me.CBox_Abwahl.Location = New System.Drawing.Point(250, 4)
        Me.CBox_Abwahl.Name = "CBox_Abwahl"
        Me.CBox_Abwahl.Size = New System.Drawing.Size(200, 20)
        Me.CBox_Abwahl.TabIndex = 153
        Me.CBox_Abwahl.Text = "Abwahl bestätigen"
        Me.CBox_Abwahl.AutoSize = False
        '
        'Panel_Abwahl
        '
        Me.Panel_Abwahl.Controls.Add(Me.Label6)
        Me.Panel_Abwahl.Controls.Add(Me.TBox_Abwahl)
        Me.Panel_Abwahl.Location = New System.Drawing.Point(250, 28)
        Me.Panel_Abwahl.Name = "Panel_Abwahl"
        Me.Panel_Abwahl.Size = New System.Drawing.Size(220, 50)
        Me.Panel_Abwahl.TabIndex = 154
        Me.Panel_Abwahl.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 15)
        Me.Label6.TabIndex = 155
        Me.Label6.Text = "Symbolnummern"
        '
        'TBox_Abwahl
        '
        Me.TBox_Abwahl.Location = New System.Drawing.Point(0, 22)
        Me.TBox_Abwahl.Name = "TBox_Abwahl"
        Me.TBox_Abwahl.Size = New System.Drawing.Size(215, 22)
        Me.TBox_Abwahl.TabIndex = 156
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(480, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(400, 15)
        Me.Label11.TabIndex = 157
        Me.Label11.Text = "Markierte Symbole werden gelöscht bzw. freigegeben."
        '
        'Button_ResetAuswahl
        '
        Me.Button_ResetAuswahl.Location = New System.Drawing.Point(480, 4)
        Me.Button_ResetAuswahl.Name = "Button_ResetAuswahl"
        Me.Button_ResetAuswahl.Size = New System.Drawing.Size(150, 40)
        Me.Button_ResetAuswahl.TabIndex = 158
        Me.Button_ResetAuswahl.Text = "Auswahl zurücksetzen"
        Me.Button_ResetAuswahl.Enabled = False
        Me.Button_ResetAuswahl.UseVisualStyleBackColor = True
        '
        'Button_Clear
        '
        Me.Button_Clear.Location = New System.Drawing.Point(640, 4)
        Me.Button_Clear.Name = "Button_Clear"
        Me.Button_Clear.Size = New System.Drawing.Size(150, 40)
        Me.Button_Clear.TabIndex = 159
        Me.Button_Clear.Text = "Ausführen"
        Me.Button_Clear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Clear.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(800, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 40)
        Me.Label12.TabIndex = 160
        Me.Label12.Text = ""
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(640, 60)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(245, 18)
        Me.ProgressBar2.TabIndex = 161
        Me.ProgressBar2.Visible = False
        '
        'PB_Sy0
        '
        Me.PB_Sy0.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy0.Name = "PB_Sy0"
        Me.PB_Sy0.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy0.TabIndex = 162
        Me.PB_Sy0.Visible = False
        Me.PB_Sy0.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy1
        '
        Me.PB_Sy1.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy1.Name = "PB_Sy1"
        Me.PB_Sy1.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy1.TabIndex = 163
        Me.PB_Sy1.Visible = False
        Me.PB_Sy1.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy2
        '
        Me.PB_Sy2.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy2.Name = "PB_Sy2"
        Me.PB_Sy2.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy2.TabIndex = 164
        Me.PB_Sy2.Visible = False
        Me.PB_Sy2.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy3
        '
        Me.PB_Sy3.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy3.Name = "PB_Sy3"
        Me.PB_Sy3.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy3.TabIndex = 165
        Me.PB_Sy3.Visible = False
        Me.PB_Sy3.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy4
        '
        Me.PB_Sy4.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy4.Name = "PB_Sy4"
        Me.PB_Sy4.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy4.TabIndex = 166
        Me.PB_Sy4.Visible = False
        Me.PB_Sy4.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy5
        '
        Me.PB_Sy5.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy5.Name = "PB_Sy5"
        Me.PB_Sy5.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy5.TabIndex = 167
        Me.PB_Sy5.Visible = False
        Me.PB_Sy5.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy6
        '
        Me.PB_Sy6.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy6.Name = "PB_Sy6"
        Me.PB_Sy6.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy6.TabIndex = 168
        Me.PB_Sy6.Visible = False
        Me.PB_Sy6.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy7
        '
        Me.PB_Sy7.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy7.Name = "PB_Sy7"
        Me.PB_Sy7.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy7.TabIndex = 169
        Me.PB_Sy7.Visible = False
        Me.PB_Sy7.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PB_Sy8
        '
        Me.PB_Sy8.Location = New System.Drawing.Point(0, 0)
        Me.PB_Sy8.Name = "PB_Sy8"
        Me.PB_Sy8.Size = New System.Drawing.Size(150, 570)
        Me.PB_Sy8.TabIndex = 170
        Me.PB_Sy8.Visible = False
        Me.PB_Sy8.BackgroundImage = Platzhalter(150, 570, Standardfarbe())
        '
        'PBoxAnzeige
        '
        Me.PBoxAnzeige.Location = New System.Drawing.Point(0, 0)
        Me.PBoxAnzeige.Name = "PBoxAnzeige"
        Me.PBoxAnzeige.Size = New System.Drawing.Size(30, 30)
        Me.PBoxAnzeige.TabIndex = 171
        Me.PBoxAnzeige.Visible = False
        '
        'Panel_Template
        '
        Me.Panel_Template.Controls.Add(Me.SplitContainer2)
        Me.Panel_Template.Controls.Add(Me.PanelRotation)
        Me.Panel_Template.Controls.Add(Me.Panel_AutoRotate)
        Me.Panel_Template.Controls.Add(Me.Panel1)
        Me.Panel_Template.Controls.Add(Me.GroupBox5)
        Me.Panel_Template.Controls.Add(Me.GroupBox6)
        Me.Panel_Template.Controls.Add(Me.GroupBoxFlex)
        Me.Panel_Template.Controls.Add(Me.DGV_SGzeichnen)
        Me.Panel_Template.Controls.Add(Me.DGV_FlexZeichnen)
        Me.Panel_Template.Controls.Add(Me.Panel_Verschub)
        Me.Panel_Template.Controls.Add(Me.PanelBetaButtons)
        Me.Panel_Template.Controls.Add(Me.Button_Save)
        Me.Panel_Template.Controls.Add(Me.Button_Refresh)
        Me.Panel_Template.Controls.Add(Me.Panel_ZNFklein)
        Me.Panel_Template.Controls.Add(Me.Panel_Transparent)
        Me.Panel_Template.Controls.Add(Me.Panel_Leer)
        Me.Panel_Template.Controls.Add(Me.Panel_Zähler)
        Me.Panel_Template.Controls.Add(Me.Panel_ZNFklein_Car)
        Me.Panel_Template.Controls.Add(Me.Panel_NoSyNr16)
        Me.Panel_Template.Controls.Add(Me.Panel_NoSyNr19)
        Me.Panel_Template.Controls.Add(Me.Panel3)
        Me.Panel_Template.Location = New System.Drawing.Point(0, 25)
        Me.Panel_Template.Name = "Panel_Template"
        Me.Panel_Template.Size = New System.Drawing.Size(900, 585)
        Me.Panel_Template.TabIndex = 172
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DGV_Group)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DGV_Symbolgroup)
        Me.SplitContainer2.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Size = New System.Drawing.Size(560, 255)
        Me.SplitContainer2.TabIndex = 173
        '
        'DGV_Group
        '
        Me.DGV_Group.Name = "DGV_Group"
        Me.DGV_Group.TabIndex = 174
        Me.DGV_Group.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Group.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4, Me.Column5, Me.Column12})
        Me.DGV_Group.AllowUserToAddRows = False
        Me.DGV_Group.AllowUserToDeleteRows = False
        Me.DGV_Group.AllowUserToResizeRows = False
        Me.DGV_Group.RowHeadersVisible = False
        Me.DGV_Group.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Group.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Group.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Group.MultiSelect = False
        '
        'Column3
        '
        Me.Column3.HeaderText = "ID"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 35
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 24
        Me.Column4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Gruppe"
        Me.Column5.Name = "Column5"
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column12
        '
        Me.Column12.HeaderText = "nicht für"
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 60
        Me.Column12.ReadOnly = True
        Me.Column12.Text = "…"
        '
        'DGV_Symbolgroup
        '
        Me.DGV_Symbolgroup.Name = "DGV_Symbolgroup"
        Me.DGV_Symbolgroup.TabIndex = 175
        Me.DGV_Symbolgroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Symbolgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn14, Me.Column6, Me.Column9, Me.Column13})
        Me.DGV_Symbolgroup.AllowUserToAddRows = False
        Me.DGV_Symbolgroup.AllowUserToDeleteRows = False
        Me.DGV_Symbolgroup.AllowUserToResizeRows = False
        Me.DGV_Symbolgroup.RowHeadersVisible = False
        Me.DGV_Symbolgroup.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Symbolgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Symbolgroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Symbolgroup.MultiSelect = False
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 35
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Symbolgruppe"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        Me.Column6.HeaderText = "Info"
        Me.Column6.Name = "Column6"
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column9
        '
        Me.Column9.HeaderText = "Flex"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 45
        Me.Column9.ReadOnly = True
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column13
        '
        Me.Column13.HeaderText = "nicht für"
        Me.Column13.Name = "Column13"
        Me.Column13.Width = 60
        Me.Column13.ReadOnly = True
        Me.Column13.Text = "…"
        '
        'PanelRotation
        '
        Me.PanelRotation.Controls.Add(Me.Label15)
        Me.PanelRotation.Controls.Add(Me.DGV_Rotation)
        Me.PanelRotation.Controls.Add(Me.ButtonNeuRotation)
        Me.PanelRotation.Controls.Add(Me.ButtonLöschenRotation)
        Me.PanelRotation.Controls.Add(Me.ButtonMoveUpRotation)
        Me.PanelRotation.Controls.Add(Me.ButtonMoveDownRotation)
        Me.PanelRotation.Location = New System.Drawing.Point(570, 5)
        Me.PanelRotation.Name = "PanelRotation"
        Me.PanelRotation.Size = New System.Drawing.Size(165, 255)
        Me.PanelRotation.TabIndex = 176
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(160, 15)
        Me.Label15.TabIndex = 177
        Me.Label15.Text = "Varianten"
        '
        'DGV_Rotation
        '
        Me.DGV_Rotation.Location = New System.Drawing.Point(0, 18)
        Me.DGV_Rotation.Name = "DGV_Rotation"
        Me.DGV_Rotation.Size = New System.Drawing.Size(165, 180)
        Me.DGV_Rotation.TabIndex = 178
        Me.DGV_Rotation.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column10, Me.Column11})
        Me.DGV_Rotation.AllowUserToAddRows = False
        Me.DGV_Rotation.AllowUserToDeleteRows = False
        Me.DGV_Rotation.AllowUserToResizeRows = False
        Me.DGV_Rotation.RowHeadersVisible = False
        Me.DGV_Rotation.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Rotation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Rotation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Rotation.MultiSelect = False
        Me.DGV_Rotation.ReadOnly = True
        '
        'Column10
        '
        Me.Column10.HeaderText = "Grad"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 90
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column11
        '
        Me.Column11.HeaderText = "ID"
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 35
        Me.Column11.Visible = False
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ButtonNeuRotation
        '
        Me.ButtonNeuRotation.Location = New System.Drawing.Point(0, 202)
        Me.ButtonNeuRotation.Name = "ButtonNeuRotation"
        Me.ButtonNeuRotation.Size = New System.Drawing.Size(38, 26)
        Me.ButtonNeuRotation.TabIndex = 179
        Me.ButtonNeuRotation.Text = "+"
        Me.ButtonNeuRotation.UseVisualStyleBackColor = True
        '
        'ButtonLöschenRotation
        '
        Me.ButtonLöschenRotation.Location = New System.Drawing.Point(42, 202)
        Me.ButtonLöschenRotation.Name = "ButtonLöschenRotation"
        Me.ButtonLöschenRotation.Size = New System.Drawing.Size(38, 26)
        Me.ButtonLöschenRotation.TabIndex = 180
        Me.ButtonLöschenRotation.Text = "–"
        Me.ButtonLöschenRotation.UseVisualStyleBackColor = True
        '
        'ButtonMoveUpRotation
        '
        Me.ButtonMoveUpRotation.Location = New System.Drawing.Point(84, 202)
        Me.ButtonMoveUpRotation.Name = "ButtonMoveUpRotation"
        Me.ButtonMoveUpRotation.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveUpRotation.TabIndex = 181
        Me.ButtonMoveUpRotation.Text = "▲"
        Me.ButtonMoveUpRotation.UseVisualStyleBackColor = True
        '
        'ButtonMoveDownRotation
        '
        Me.ButtonMoveDownRotation.Location = New System.Drawing.Point(126, 202)
        Me.ButtonMoveDownRotation.Name = "ButtonMoveDownRotation"
        Me.ButtonMoveDownRotation.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveDownRotation.TabIndex = 182
        Me.ButtonMoveDownRotation.Text = "▼"
        Me.ButtonMoveDownRotation.UseVisualStyleBackColor = True
        '
        'Panel_AutoRotate
        '
        Me.Panel_AutoRotate.Controls.Add(Me.ButtonCopyRotation)
        Me.Panel_AutoRotate.Controls.Add(Me.ButtonCopyRotationMirror)
        Me.Panel_AutoRotate.Controls.Add(Me.ButtonClear)
        Me.Panel_AutoRotate.Location = New System.Drawing.Point(740, 5)
        Me.Panel_AutoRotate.Name = "Panel_AutoRotate"
        Me.Panel_AutoRotate.Size = New System.Drawing.Size(155, 120)
        Me.Panel_AutoRotate.TabIndex = 183
        '
        'ButtonCopyRotation
        '
        Me.ButtonCopyRotation.Location = New System.Drawing.Point(0, 0)
        Me.ButtonCopyRotation.Name = "ButtonCopyRotation"
        Me.ButtonCopyRotation.Size = New System.Drawing.Size(155, 30)
        Me.ButtonCopyRotation.TabIndex = 184
        Me.ButtonCopyRotation.Text = "gedreht kopieren"
        Me.ButtonCopyRotation.UseVisualStyleBackColor = True
        '
        'ButtonCopyRotationMirror
        '
        Me.ButtonCopyRotationMirror.Location = New System.Drawing.Point(0, 34)
        Me.ButtonCopyRotationMirror.Name = "ButtonCopyRotationMirror"
        Me.ButtonCopyRotationMirror.Size = New System.Drawing.Size(155, 30)
        Me.ButtonCopyRotationMirror.TabIndex = 185
        Me.ButtonCopyRotationMirror.Text = "gespiegelt kopieren"
        Me.ButtonCopyRotationMirror.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(0, 68)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(155, 30)
        Me.ButtonClear.TabIndex = 186
        Me.ButtonClear.Text = "Variante leeren"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonNeuGruppe)
        Me.Panel1.Controls.Add(Me.ButtonLöschenGruppe)
        Me.Panel1.Controls.Add(Me.ButtonMoveUpGruppe)
        Me.Panel1.Controls.Add(Me.ButtonMoveDownGruppe)
        Me.Panel1.Controls.Add(Me.ButtonICO)
        Me.Panel1.Controls.Add(Me.ButtonNeuSG)
        Me.Panel1.Controls.Add(Me.ButtonLöschenSG)
        Me.Panel1.Controls.Add(Me.ButtonMoveUpSG)
        Me.Panel1.Controls.Add(Me.ButtonMoveDownSG)
        Me.Panel1.Controls.Add(Me.ButtonAusschneidenSG)
        Me.Panel1.Controls.Add(Me.ButtonEinfügenSG)
        Me.Panel1.Controls.Add(Me.ButtonAbmessungSG)
        Me.Panel1.Location = New System.Drawing.Point(5, 262)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(890, 30)
        Me.Panel1.TabIndex = 187
        '
        'ButtonNeuGruppe
        '
        Me.ButtonNeuGruppe.Location = New System.Drawing.Point(0, 2)
        Me.ButtonNeuGruppe.Name = "ButtonNeuGruppe"
        Me.ButtonNeuGruppe.Size = New System.Drawing.Size(38, 26)
        Me.ButtonNeuGruppe.TabIndex = 188
        Me.ButtonNeuGruppe.Text = "+"
        Me.ButtonNeuGruppe.UseVisualStyleBackColor = True
        '
        'ButtonLöschenGruppe
        '
        Me.ButtonLöschenGruppe.Location = New System.Drawing.Point(42, 2)
        Me.ButtonLöschenGruppe.Name = "ButtonLöschenGruppe"
        Me.ButtonLöschenGruppe.Size = New System.Drawing.Size(38, 26)
        Me.ButtonLöschenGruppe.TabIndex = 189
        Me.ButtonLöschenGruppe.Text = "–"
        Me.ButtonLöschenGruppe.UseVisualStyleBackColor = True
        '
        'ButtonMoveUpGruppe
        '
        Me.ButtonMoveUpGruppe.Location = New System.Drawing.Point(84, 2)
        Me.ButtonMoveUpGruppe.Name = "ButtonMoveUpGruppe"
        Me.ButtonMoveUpGruppe.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveUpGruppe.TabIndex = 190
        Me.ButtonMoveUpGruppe.Text = "▲"
        Me.ButtonMoveUpGruppe.UseVisualStyleBackColor = True
        '
        'ButtonMoveDownGruppe
        '
        Me.ButtonMoveDownGruppe.Location = New System.Drawing.Point(126, 2)
        Me.ButtonMoveDownGruppe.Name = "ButtonMoveDownGruppe"
        Me.ButtonMoveDownGruppe.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveDownGruppe.TabIndex = 191
        Me.ButtonMoveDownGruppe.Text = "▼"
        Me.ButtonMoveDownGruppe.UseVisualStyleBackColor = True
        '
        'ButtonICO
        '
        Me.ButtonICO.Location = New System.Drawing.Point(168, 2)
        Me.ButtonICO.Name = "ButtonICO"
        Me.ButtonICO.Size = New System.Drawing.Size(38, 26)
        Me.ButtonICO.TabIndex = 192
        Me.ButtonICO.Text = "Icon"
        Me.ButtonICO.UseVisualStyleBackColor = True
        '
        'ButtonNeuSG
        '
        Me.ButtonNeuSG.Location = New System.Drawing.Point(230, 2)
        Me.ButtonNeuSG.Name = "ButtonNeuSG"
        Me.ButtonNeuSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonNeuSG.TabIndex = 193
        Me.ButtonNeuSG.Text = "+"
        Me.ButtonNeuSG.UseVisualStyleBackColor = True
        '
        'ButtonLöschenSG
        '
        Me.ButtonLöschenSG.Location = New System.Drawing.Point(272, 2)
        Me.ButtonLöschenSG.Name = "ButtonLöschenSG"
        Me.ButtonLöschenSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonLöschenSG.TabIndex = 194
        Me.ButtonLöschenSG.Text = "–"
        Me.ButtonLöschenSG.UseVisualStyleBackColor = True
        '
        'ButtonMoveUpSG
        '
        Me.ButtonMoveUpSG.Location = New System.Drawing.Point(314, 2)
        Me.ButtonMoveUpSG.Name = "ButtonMoveUpSG"
        Me.ButtonMoveUpSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveUpSG.TabIndex = 195
        Me.ButtonMoveUpSG.Text = "▲"
        Me.ButtonMoveUpSG.UseVisualStyleBackColor = True
        '
        'ButtonMoveDownSG
        '
        Me.ButtonMoveDownSG.Location = New System.Drawing.Point(356, 2)
        Me.ButtonMoveDownSG.Name = "ButtonMoveDownSG"
        Me.ButtonMoveDownSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonMoveDownSG.TabIndex = 196
        Me.ButtonMoveDownSG.Text = "▼"
        Me.ButtonMoveDownSG.UseVisualStyleBackColor = True
        '
        'ButtonAusschneidenSG
        '
        Me.ButtonAusschneidenSG.Location = New System.Drawing.Point(398, 2)
        Me.ButtonAusschneidenSG.Name = "ButtonAusschneidenSG"
        Me.ButtonAusschneidenSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonAusschneidenSG.TabIndex = 197
        Me.ButtonAusschneidenSG.Text = "Aus"
        Me.ButtonAusschneidenSG.UseVisualStyleBackColor = True
        '
        'ButtonEinfügenSG
        '
        Me.ButtonEinfügenSG.Location = New System.Drawing.Point(440, 2)
        Me.ButtonEinfügenSG.Name = "ButtonEinfügenSG"
        Me.ButtonEinfügenSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonEinfügenSG.TabIndex = 198
        Me.ButtonEinfügenSG.Text = "Ein"
        Me.ButtonEinfügenSG.UseVisualStyleBackColor = True
        '
        'ButtonAbmessungSG
        '
        Me.ButtonAbmessungSG.Location = New System.Drawing.Point(482, 2)
        Me.ButtonAbmessungSG.Name = "ButtonAbmessungSG"
        Me.ButtonAbmessungSG.Size = New System.Drawing.Size(38, 26)
        Me.ButtonAbmessungSG.TabIndex = 199
        Me.ButtonAbmessungSG.Text = "Maß"
        Me.ButtonAbmessungSG.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PanelSyAnzeige)
        Me.GroupBox5.Controls.Add(Me.DGV_Template)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 295)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 287)
        Me.GroupBox5.TabIndex = 200
        Me.GroupBox5.Text = "Symbole"
        '
        'PanelSyAnzeige
        '
        Me.PanelSyAnzeige.Location = New System.Drawing.Point(8, 18)
        Me.PanelSyAnzeige.Name = "PanelSyAnzeige"
        Me.PanelSyAnzeige.Size = New System.Drawing.Size(24, 24)
        Me.PanelSyAnzeige.TabIndex = 201
        Me.PanelSyAnzeige.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        '
        'DGV_Template
        '
        Me.DGV_Template.Location = New System.Drawing.Point(8, 46)
        Me.DGV_Template.Name = "DGV_Template"
        Me.DGV_Template.Size = New System.Drawing.Size(185, 234)
        Me.DGV_Template.TabIndex = 202
        Me.DGV_Template.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn15})
        Me.DGV_Template.AllowUserToAddRows = False
        Me.DGV_Template.AllowUserToDeleteRows = False
        Me.DGV_Template.AllowUserToResizeRows = False
        Me.DGV_Template.RowHeadersVisible = False
        Me.DGV_Template.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Template.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Template.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Template.MultiSelect = False
        Me.DGV_Template.ReadOnly = True
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Width = 24
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Nr."
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 45
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.DGV_Sondersymbole)
        Me.GroupBox6.Location = New System.Drawing.Point(210, 295)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(155, 150)
        Me.GroupBox6.TabIndex = 203
        Me.GroupBox6.Text = "Sondersymbole"
        '
        'DGV_Sondersymbole
        '
        Me.DGV_Sondersymbole.Location = New System.Drawing.Point(8, 18)
        Me.DGV_Sondersymbole.Name = "DGV_Sondersymbole"
        Me.DGV_Sondersymbole.Size = New System.Drawing.Size(140, 125)
        Me.DGV_Sondersymbole.TabIndex = 204
        Me.DGV_Sondersymbole.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn4, Me.DataGridViewTextBoxColumn16})
        Me.DGV_Sondersymbole.AllowUserToAddRows = False
        Me.DGV_Sondersymbole.AllowUserToDeleteRows = False
        Me.DGV_Sondersymbole.AllowUserToResizeRows = False
        Me.DGV_Sondersymbole.RowHeadersVisible = False
        Me.DGV_Sondersymbole.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Sondersymbole.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Sondersymbole.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Sondersymbole.MultiSelect = False
        Me.DGV_Sondersymbole.ReadOnly = True
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Width = 24
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Sondersymbol"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBoxFlex
        '
        Me.GroupBoxFlex.Controls.Add(Me.PanelFlexAnzeige)
        Me.GroupBoxFlex.Controls.Add(Me.ButtonNoFlexSG)
        Me.GroupBoxFlex.Controls.Add(Me.ButtonFlexXSG)
        Me.GroupBoxFlex.Controls.Add(Me.ButtonFlexYSG)
        Me.GroupBoxFlex.Controls.Add(Me.ButtonFlexXYSG)
        Me.GroupBoxFlex.Controls.Add(Me.DGV_Flex)
        Me.GroupBoxFlex.Location = New System.Drawing.Point(210, 448)
        Me.GroupBoxFlex.Name = "GroupBoxFlex"
        Me.GroupBoxFlex.Size = New System.Drawing.Size(155, 134)
        Me.GroupBoxFlex.TabIndex = 205
        Me.GroupBoxFlex.Text = "Flex"
        '
        'PanelFlexAnzeige
        '
        Me.PanelFlexAnzeige.Location = New System.Drawing.Point(8, 16)
        Me.PanelFlexAnzeige.Name = "PanelFlexAnzeige"
        Me.PanelFlexAnzeige.Size = New System.Drawing.Size(24, 24)
        Me.PanelFlexAnzeige.TabIndex = 206
        Me.PanelFlexAnzeige.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        '
        'ButtonNoFlexSG
        '
        Me.ButtonNoFlexSG.Location = New System.Drawing.Point(38, 14)
        Me.ButtonNoFlexSG.Name = "ButtonNoFlexSG"
        Me.ButtonNoFlexSG.Size = New System.Drawing.Size(26, 26)
        Me.ButtonNoFlexSG.TabIndex = 207
        Me.ButtonNoFlexSG.Text = "–"
        Me.ButtonNoFlexSG.UseVisualStyleBackColor = True
        '
        'ButtonFlexXSG
        '
        Me.ButtonFlexXSG.Location = New System.Drawing.Point(66, 14)
        Me.ButtonFlexXSG.Name = "ButtonFlexXSG"
        Me.ButtonFlexXSG.Size = New System.Drawing.Size(26, 26)
        Me.ButtonFlexXSG.TabIndex = 208
        Me.ButtonFlexXSG.Text = "X"
        Me.ButtonFlexXSG.UseVisualStyleBackColor = True
        '
        'ButtonFlexYSG
        '
        Me.ButtonFlexYSG.Location = New System.Drawing.Point(94, 14)
        Me.ButtonFlexYSG.Name = "ButtonFlexYSG"
        Me.ButtonFlexYSG.Size = New System.Drawing.Size(26, 26)
        Me.ButtonFlexYSG.TabIndex = 209
        Me.ButtonFlexYSG.Text = "Y"
        Me.ButtonFlexYSG.UseVisualStyleBackColor = True
        '
        'ButtonFlexXYSG
        '
        Me.ButtonFlexXYSG.Location = New System.Drawing.Point(122, 14)
        Me.ButtonFlexXYSG.Name = "ButtonFlexXYSG"
        Me.ButtonFlexXYSG.Size = New System.Drawing.Size(26, 26)
        Me.ButtonFlexXYSG.TabIndex = 210
        Me.ButtonFlexXYSG.Text = "XY"
        Me.ButtonFlexXYSG.UseVisualStyleBackColor = True
        '
        'DGV_Flex
        '
        Me.DGV_Flex.Location = New System.Drawing.Point(8, 44)
        Me.DGV_Flex.Name = "DGV_Flex"
        Me.DGV_Flex.Size = New System.Drawing.Size(140, 85)
        Me.DGV_Flex.TabIndex = 211
        Me.DGV_Flex.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column7, Me.Column8})
        Me.DGV_Flex.AllowUserToAddRows = False
        Me.DGV_Flex.AllowUserToDeleteRows = False
        Me.DGV_Flex.AllowUserToResizeRows = False
        Me.DGV_Flex.RowHeadersVisible = False
        Me.DGV_Flex.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_Flex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Flex.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Flex.MultiSelect = False
        Me.DGV_Flex.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.HeaderText = ""
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 24
        Me.Column7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        '
        'Column8
        '
        Me.Column8.HeaderText = "Flex"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 45
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DGV_SGzeichnen
        '
        Me.DGV_SGzeichnen.Location = New System.Drawing.Point(370, 295)
        Me.DGV_SGzeichnen.Name = "DGV_SGzeichnen"
        Me.DGV_SGzeichnen.Size = New System.Drawing.Size(260, 230)
        Me.DGV_SGzeichnen.TabIndex = 212
        Me.DGV_SGzeichnen.AllowUserToAddRows = False
        Me.DGV_SGzeichnen.AllowUserToDeleteRows = False
        Me.DGV_SGzeichnen.AllowUserToResizeRows = False
        Me.DGV_SGzeichnen.RowHeadersVisible = False
        Me.DGV_SGzeichnen.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_SGzeichnen.ColumnHeadersVisible = False
        Me.DGV_SGzeichnen.ReadOnly = True
        '
        'DGV_FlexZeichnen
        '
        Me.DGV_FlexZeichnen.Location = New System.Drawing.Point(635, 295)
        Me.DGV_FlexZeichnen.Name = "DGV_FlexZeichnen"
        Me.DGV_FlexZeichnen.Size = New System.Drawing.Size(260, 230)
        Me.DGV_FlexZeichnen.TabIndex = 213
        Me.DGV_FlexZeichnen.AllowUserToAddRows = False
        Me.DGV_FlexZeichnen.AllowUserToDeleteRows = False
        Me.DGV_FlexZeichnen.AllowUserToResizeRows = False
        Me.DGV_FlexZeichnen.RowHeadersVisible = False
        Me.DGV_FlexZeichnen.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGV_FlexZeichnen.ColumnHeadersVisible = False
        Me.DGV_FlexZeichnen.ReadOnly = True
        '
        'Panel_Verschub
        '
        Me.Panel_Verschub.Controls.Add(Me.Button_oben)
        Me.Panel_Verschub.Controls.Add(Me.Button_links)
        Me.Panel_Verschub.Controls.Add(Me.Button_rechts)
        Me.Panel_Verschub.Controls.Add(Me.Button_unten)
        Me.Panel_Verschub.Location = New System.Drawing.Point(370, 530)
        Me.Panel_Verschub.Name = "Panel_Verschub"
        Me.Panel_Verschub.Size = New System.Drawing.Size(150, 52)
        Me.Panel_Verschub.TabIndex = 214
        '
        'Button_oben
        '
        Me.Button_oben.Location = New System.Drawing.Point(50, 0)
        Me.Button_oben.Name = "Button_oben"
        Me.Button_oben.Size = New System.Drawing.Size(48, 24)
        Me.Button_oben.TabIndex = 215
        Me.Button_oben.Text = "▲"
        Me.Button_oben.UseVisualStyleBackColor = True
        '
        'Button_links
        '
        Me.Button_links.Location = New System.Drawing.Point(0, 14)
        Me.Button_links.Name = "Button_links"
        Me.Button_links.Size = New System.Drawing.Size(48, 24)
        Me.Button_links.TabIndex = 216
        Me.Button_links.Text = "◄"
        Me.Button_links.UseVisualStyleBackColor = True
        '
        'Button_rechts
        '
        Me.Button_rechts.Location = New System.Drawing.Point(100, 14)
        Me.Button_rechts.Name = "Button_rechts"
        Me.Button_rechts.Size = New System.Drawing.Size(48, 24)
        Me.Button_rechts.TabIndex = 217
        Me.Button_rechts.Text = "►"
        Me.Button_rechts.UseVisualStyleBackColor = True
        '
        'Button_unten
        '
        Me.Button_unten.Location = New System.Drawing.Point(50, 27)
        Me.Button_unten.Name = "Button_unten"
        Me.Button_unten.Size = New System.Drawing.Size(48, 24)
        Me.Button_unten.TabIndex = 218
        Me.Button_unten.Text = "▼"
        Me.Button_unten.UseVisualStyleBackColor = True
        '
        'PanelBetaButtons
        '
        Me.PanelBetaButtons.Controls.Add(Me.Button_Renumber)
        Me.PanelBetaButtons.Location = New System.Drawing.Point(525, 530)
        Me.PanelBetaButtons.Name = "PanelBetaButtons"
        Me.PanelBetaButtons.Size = New System.Drawing.Size(160, 52)
        Me.PanelBetaButtons.TabIndex = 219
        '
        'Button_Renumber
        '
        Me.Button_Renumber.Location = New System.Drawing.Point(0, 0)
        Me.Button_Renumber.Name = "Button_Renumber"
        Me.Button_Renumber.Size = New System.Drawing.Size(160, 30)
        Me.Button_Renumber.TabIndex = 220
        Me.Button_Renumber.Text = "Neu nummerieren"
        Me.Button_Renumber.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(700, 535)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(95, 40)
        Me.Button_Save.TabIndex = 221
        Me.Button_Save.Text = "Speichern"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Button_Refresh
        '
        Me.Button_Refresh.Location = New System.Drawing.Point(800, 535)
        Me.Button_Refresh.Name = "Button_Refresh"
        Me.Button_Refresh.Size = New System.Drawing.Size(95, 40)
        Me.Button_Refresh.TabIndex = 222
        Me.Button_Refresh.Text = "Neu laden"
        Me.Button_Refresh.UseVisualStyleBackColor = True
        '
        'Panel_ZNFklein
        '
        Me.Panel_ZNFklein.Location = New System.Drawing.Point(0, 0)
        Me.Panel_ZNFklein.Name = "Panel_ZNFklein"
        Me.Panel_ZNFklein.Size = New System.Drawing.Size(16, 16)
        Me.Panel_ZNFklein.TabIndex = 223
        Me.Panel_ZNFklein.Visible = False
        Me.Panel_ZNFklein.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_Transparent
        '
        Me.Panel_Transparent.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Transparent.Name = "Panel_Transparent"
        Me.Panel_Transparent.Size = New System.Drawing.Size(16, 16)
        Me.Panel_Transparent.TabIndex = 224
        Me.Panel_Transparent.Visible = False
        Me.Panel_Transparent.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_Leer
        '
        Me.Panel_Leer.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Leer.Name = "Panel_Leer"
        Me.Panel_Leer.Size = New System.Drawing.Size(16, 16)
        Me.Panel_Leer.TabIndex = 225
        Me.Panel_Leer.Visible = False
        Me.Panel_Leer.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_Zähler
        '
        Me.Panel_Zähler.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Zähler.Name = "Panel_Zähler"
        Me.Panel_Zähler.Size = New System.Drawing.Size(16, 16)
        Me.Panel_Zähler.TabIndex = 226
        Me.Panel_Zähler.Visible = False
        Me.Panel_Zähler.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_ZNFklein_Car
        '
        Me.Panel_ZNFklein_Car.Location = New System.Drawing.Point(0, 0)
        Me.Panel_ZNFklein_Car.Name = "Panel_ZNFklein_Car"
        Me.Panel_ZNFklein_Car.Size = New System.Drawing.Size(16, 16)
        Me.Panel_ZNFklein_Car.TabIndex = 227
        Me.Panel_ZNFklein_Car.Visible = False
        Me.Panel_ZNFklein_Car.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_NoSyNr16
        '
        Me.Panel_NoSyNr16.Location = New System.Drawing.Point(0, 0)
        Me.Panel_NoSyNr16.Name = "Panel_NoSyNr16"
        Me.Panel_NoSyNr16.Size = New System.Drawing.Size(16, 16)
        Me.Panel_NoSyNr16.TabIndex = 228
        Me.Panel_NoSyNr16.Visible = False
        Me.Panel_NoSyNr16.BackgroundImage = Platzhalter(16, 16)
        '
        'Panel_NoSyNr19
        '
        Me.Panel_NoSyNr19.Location = New System.Drawing.Point(0, 0)
        Me.Panel_NoSyNr19.Name = "Panel_NoSyNr19"
        Me.Panel_NoSyNr19.Size = New System.Drawing.Size(19, 19)
        Me.Panel_NoSyNr19.TabIndex = 229
        Me.Panel_NoSyNr19.Visible = False
        Me.Panel_NoSyNr19.BackgroundImage = Platzhalter(19, 19)
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 16)
        Me.Panel3.TabIndex = 230
        Me.Panel3.Visible = False
        '
        'PictureBox_Zwischenablage
        '
        Me.PictureBox_Zwischenablage.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_Zwischenablage.Name = "PictureBox_Zwischenablage"
        Me.PictureBox_Zwischenablage.Size = New System.Drawing.Size(190, 190)
        Me.PictureBox_Zwischenablage.TabIndex = 231
        Me.PictureBox_Zwischenablage.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 95)
        Me.ListBox1.TabIndex = 232
        Me.ListBox1.Visible = False
        '
        'Vorauswahl, nachdem alle Steuerelemente stehen: ihre Ereignisse zeichnen schon.
        '
        Me.RButtonGitter_Off.Checked = True
        Me.RButtonGitter_schwarz.Checked = True
        Me.RButtonZentriert.Checked = True
        Me.NumericUD_X.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUD_X.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUD_Y.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUD_Y.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.CheckBox_verwendeteSymbole.Checked = True
        Me.CheckBox_verwendeteSymbole.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_elementareSymbole.Checked = True
        Me.CheckBox_elementareSymbole.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'Hauptfenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 632)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PanelBzS)
        Me.Controls.Add(Me.PanelSzT)
        Me.Controls.Add(Me.PanelTabClear)
        Me.Controls.Add(Me.Panel_Template)
        Me.Controls.Add(Me.PictureBox_Zwischenablage)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Name = "Hauptfenster"
        Me.Text = "Symbolgruppen-Editor"
        CType(Me.PBoxMA3_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA3_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA3_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA3_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA3_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA2_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA2_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA2_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA2_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA2_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA1_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA1_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA1_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA1_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA1_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxOriginal3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxOriginal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxSymbolart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxOriginal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUD_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUD_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Flex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_FlexZeichnen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Template, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Sondersymbole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_SGzeichnen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Rotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Symbolgroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Group, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Projekte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Sy0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_belegteSymbole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Haben2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_freieSymbole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Übertrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Haben, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Soll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBox_Anzeige, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Zwischenablage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxOriginal4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA4_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA4_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA4_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA4_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxMA4_28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_NoSyNr19.ResumeLayout(False)
        Me.Panel_NoSyNr19.PerformLayout()
        Me.Panel_NoSyNr16.ResumeLayout(False)
        Me.Panel_NoSyNr16.PerformLayout()
        Me.Panel_ZNFklein_Car.ResumeLayout(False)
        Me.Panel_ZNFklein_Car.PerformLayout()
        Me.GroupBoxErstellen.ResumeLayout(False)
        Me.GroupBoxErstellen.PerformLayout()
        Me.GroupBoxAusrichtung.ResumeLayout(False)
        Me.GroupBoxAusrichtung.PerformLayout()
        Me.TabPageMA3.ResumeLayout(False)
        Me.TabPageMA3.PerformLayout()
        Me.TabPageMA2.ResumeLayout(False)
        Me.TabPageMA2.PerformLayout()
        Me.TabPageMA1.ResumeLayout(False)
        Me.TabPageMA1.PerformLayout()
        Me.TabControlSymbole.ResumeLayout(False)
        Me.GroupBoxFläche.ResumeLayout(False)
        Me.GroupBoxFläche.PerformLayout()
        Me.GroupBoxSymbolart.ResumeLayout(False)
        Me.GroupBoxSymbolart.PerformLayout()
        Me.GroupBoxGitter.ResumeLayout(False)
        Me.GroupBoxGitter.PerformLayout()
        Me.Panel_AutoRotate.ResumeLayout(False)
        Me.Panel_AutoRotate.PerformLayout()
        Me.ContextMenuRotation.ResumeLayout(False)
        Me.PanelBetaButtons.ResumeLayout(False)
        Me.PanelBetaButtons.PerformLayout()
        Me.PanelRotation.ResumeLayout(False)
        Me.PanelRotation.PerformLayout()
        Me.Panel_Verschub.ResumeLayout(False)
        Me.Panel_Verschub.PerformLayout()
        Me.GroupBoxFlex.ResumeLayout(False)
        Me.GroupBoxFlex.PerformLayout()
        Me.PanelSyAnzeige.ResumeLayout(False)
        Me.PanelSyAnzeige.PerformLayout()
        Me.PanelFlexAnzeige.ResumeLayout(False)
        Me.PanelFlexAnzeige.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel_Leer.ResumeLayout(False)
        Me.Panel_Leer.PerformLayout()
        Me.Panel_Transparent.ResumeLayout(False)
        Me.Panel_Transparent.PerformLayout()
        Me.Panel_ZNFklein.ResumeLayout(False)
        Me.Panel_ZNFklein.PerformLayout()
        Me.Panel_Zähler.ResumeLayout(False)
        Me.Panel_Zähler.PerformLayout()
        Me.Panel_Template.ResumeLayout(False)
        Me.Panel_Template.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel_Abwahl.ResumeLayout(False)
        Me.Panel_Abwahl.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PanelTabClear.ResumeLayout(False)
        Me.PanelTabClear.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelSzT.ResumeLayout(False)
        Me.PanelSzT.PerformLayout()
        Me.PanelBzS.ResumeLayout(False)
        Me.PanelBzS.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPageMA4.ResumeLayout(False)
        Me.TabPageMA4.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Die Bilder des Programms fehlen: leere Platzhalter in der Größe, in der der Code sie liest; die leeren Vorlagen
    ''' PB_Sy0 … PB_Sy8 tragen den Hintergrund der Symboltabellen.
    ''' </summary>
    Private Shared Function Platzhalter(ByVal Breite As Integer, ByVal Höhe As Integer, Optional ByVal Hintergrund As System.Drawing.Color = Nothing) As System.Drawing.Bitmap
        Dim Bild As New System.Drawing.Bitmap(Breite, Höhe)
        If Not Hintergrund.IsEmpty Then
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bild)
                g.Clear(Hintergrund)
            End Using
        End If
        Return Bild
    End Function

    Private Shared Function Platzhalterbilder(ByVal Anzahl As Integer, ByVal Breite As Integer, ByVal Höhe As Integer) As System.Drawing.Image()
        Dim Bilder(Anzahl - 1) As System.Drawing.Image
        For i As Integer = 0 To Anzahl - 1
            Bilder(i) = Platzhalter(Breite, Höhe)
        Next
        Return Bilder
    End Function

End Class
