Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DnevnikKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NaloziToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SintetickeKarticeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalitickeKarticeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PregledPotrazivanjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PregledDugovanjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IzvodiOtvorenihStavkiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DnevnikBlagajneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.BrutoBilansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BilansUspjehaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PregledKnjiženihFakturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProvjeraKontnogPlanaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BrziPristupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NalogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoviToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtvoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpremiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IzbrisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PregledStampeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampajToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZatvotiKnjizenjeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZakljucnaKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrenosPocetnogStanjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KalkulatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinasijskiKalkulatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SemaKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EPDVProgramToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.ServisniAlatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.IzradaKUFIKIFUEPDVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinansijskiIzvještajToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IspravkeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZamjenaStarihKontaSaNovimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopraviSifrePartenaraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.DodajKorisnikaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromijeniSifruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UredjivanjeDokumenataKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IzradaSemaKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnjizenjeAutomatskoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnjizenjeRucnoKrozTabeluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DokumentiProgramaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NapredoStampanjeSvihDokumenataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IspravkeIResavanjeProblemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MojProfilUMiterouToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistracijaProgramaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.DomaćaValutaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StranaValuatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.DokumentiToolStripMenuItem, Me.EditMenu, Me.WindowsMenu, Me.ViewMenu, Me.NalogToolStripMenuItem, Me.ToolsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1445, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintSetupToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(66, 20)
        Me.FileMenu.Text = "Datoteka"
        Me.FileMenu.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.PrintToolStripMenuItem.Text = "Stampanje"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Pregled sstampe"
        '
        'PrintSetupToolStripMenuItem
        '
        Me.PrintSetupToolStripMenuItem.Name = "PrintSetupToolStripMenuItem"
        Me.PrintSetupToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.PrintSetupToolStripMenuItem.Text = "Podesavanje stampanja"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(195, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.ExitToolStripMenuItem.Text = "Izlaz"
        '
        'DokumentiToolStripMenuItem
        '
        Me.DokumentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DnevnikKnjizenjaToolStripMenuItem, Me.NaloziToolStripMenuItem, Me.SintetickeKarticeToolStripMenuItem, Me.AnalitickeKarticeToolStripMenuItem, Me.PregledPotrazivanjaToolStripMenuItem, Me.PregledDugovanjaToolStripMenuItem, Me.IzvodiOtvorenihStavkiToolStripMenuItem, Me.DnevnikBlagajneToolStripMenuItem, Me.ToolStripSeparator9, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.BrutoBilansToolStripMenuItem, Me.BilansUspjehaToolStripMenuItem, Me.PregledKnjiženihFakturaToolStripMenuItem, Me.PregledKnjiženihFakturaToolStripMenuItem1})
        Me.DokumentiToolStripMenuItem.Name = "DokumentiToolStripMenuItem"
        Me.DokumentiToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.DokumentiToolStripMenuItem.Text = "Dokumenti"
        Me.DokumentiToolStripMenuItem.Visible = False
        '
        'DnevnikKnjizenjaToolStripMenuItem
        '
        Me.DnevnikKnjizenjaToolStripMenuItem.Name = "DnevnikKnjizenjaToolStripMenuItem"
        Me.DnevnikKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.DnevnikKnjizenjaToolStripMenuItem.Text = "Dnevnik knjizenja"
        '
        'NaloziToolStripMenuItem
        '
        Me.NaloziToolStripMenuItem.Name = "NaloziToolStripMenuItem"
        Me.NaloziToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.NaloziToolStripMenuItem.Text = "Nalozi"
        '
        'SintetickeKarticeToolStripMenuItem
        '
        Me.SintetickeKarticeToolStripMenuItem.Name = "SintetickeKarticeToolStripMenuItem"
        Me.SintetickeKarticeToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.SintetickeKarticeToolStripMenuItem.Text = "Sinteticke kartice"
        '
        'AnalitickeKarticeToolStripMenuItem
        '
        Me.AnalitickeKarticeToolStripMenuItem.Name = "AnalitickeKarticeToolStripMenuItem"
        Me.AnalitickeKarticeToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.AnalitickeKarticeToolStripMenuItem.Text = "Analiticke kartice"
        '
        'PregledPotrazivanjaToolStripMenuItem
        '
        Me.PregledPotrazivanjaToolStripMenuItem.Name = "PregledPotrazivanjaToolStripMenuItem"
        Me.PregledPotrazivanjaToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.PregledPotrazivanjaToolStripMenuItem.Text = "Pregled potrazivanja"
        '
        'PregledDugovanjaToolStripMenuItem
        '
        Me.PregledDugovanjaToolStripMenuItem.Name = "PregledDugovanjaToolStripMenuItem"
        Me.PregledDugovanjaToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.PregledDugovanjaToolStripMenuItem.Text = "Pregled dugovanja"
        '
        'IzvodiOtvorenihStavkiToolStripMenuItem
        '
        Me.IzvodiOtvorenihStavkiToolStripMenuItem.Name = "IzvodiOtvorenihStavkiToolStripMenuItem"
        Me.IzvodiOtvorenihStavkiToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.IzvodiOtvorenihStavkiToolStripMenuItem.Text = "Izvodi otvorenih stavki"
        '
        'DnevnikBlagajneToolStripMenuItem
        '
        Me.DnevnikBlagajneToolStripMenuItem.Name = "DnevnikBlagajneToolStripMenuItem"
        Me.DnevnikBlagajneToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.DnevnikBlagajneToolStripMenuItem.Text = "Dnevnik blagajne"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(474, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(477, 22)
        Me.ToolStripMenuItem6.Text = "Rekapitulacija izdatih zahtjeva i isplaćenih  povrata PDV stranim drzavljanima"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(474, 6)
        '
        'BrutoBilansToolStripMenuItem
        '
        Me.BrutoBilansToolStripMenuItem.Name = "BrutoBilansToolStripMenuItem"
        Me.BrutoBilansToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.BrutoBilansToolStripMenuItem.Text = "Bruto Bilans"
        '
        'BilansUspjehaToolStripMenuItem
        '
        Me.BilansUspjehaToolStripMenuItem.Name = "BilansUspjehaToolStripMenuItem"
        Me.BilansUspjehaToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.BilansUspjehaToolStripMenuItem.Text = "Bilans uspjeha"
        '
        'PregledKnjiženihFakturaToolStripMenuItem
        '
        Me.PregledKnjiženihFakturaToolStripMenuItem.Name = "PregledKnjiženihFakturaToolStripMenuItem"
        Me.PregledKnjiženihFakturaToolStripMenuItem.Size = New System.Drawing.Size(477, 22)
        Me.PregledKnjiženihFakturaToolStripMenuItem.Text = "KUF I KIF"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.ToolStripMenuItem9, Me.ProvjeraKontnogPlanaToolStripMenuItem})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(78, 20)
        Me.EditMenu.Text = "&Uredjivanje"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.UndoToolStripMenuItem.Text = "&Knjizenje"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.RedoToolStripMenuItem.Text = "&Registar firmi"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(201, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CutToolStripMenuItem.Text = "Registar partnera"
        Me.CutToolStripMenuItem.Visible = False
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.CopyToolStripMenuItem.Text = "Kontni plan"
        Me.CopyToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(201, 6)
        '
        'ProvjeraKontnogPlanaToolStripMenuItem
        '
        Me.ProvjeraKontnogPlanaToolStripMenuItem.Name = "ProvjeraKontnogPlanaToolStripMenuItem"
        Me.ProvjeraKontnogPlanaToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ProvjeraKontnogPlanaToolStripMenuItem.Text = "Dokumenti knjiženja"
        Me.ProvjeraKontnogPlanaToolStripMenuItem.Visible = False
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(68, 20)
        Me.WindowsMenu.Text = "&Windows"
        Me.WindowsMenu.Visible = False
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.NewWindowToolStripMenuItem.Text = "&New Window"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.ToolStripMenuItem4, Me.BrziPristupToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(50, 20)
        Me.ViewMenu.Text = "Prikaz"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ToolBarToolStripMenuItem.Text = "Alatna traka"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.StatusBarToolStripMenuItem.Text = "Statusna traka"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(145, 6)
        '
        'BrziPristupToolStripMenuItem
        '
        Me.BrziPristupToolStripMenuItem.Checked = True
        Me.BrziPristupToolStripMenuItem.CheckOnClick = True
        Me.BrziPristupToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BrziPristupToolStripMenuItem.Name = "BrziPristupToolStripMenuItem"
        Me.BrziPristupToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BrziPristupToolStripMenuItem.Text = "Brzi pristup"
        '
        'NalogToolStripMenuItem
        '
        Me.NalogToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoviToolStripMenuItem, Me.OtvoriToolStripMenuItem, Me.ToolStripMenuItem1, Me.SpremiToolStripMenuItem, Me.IzbrisiToolStripMenuItem, Me.ToolStripMenuItem2, Me.PregledStampeToolStripMenuItem, Me.StampajToolStripMenuItem, Me.ToolStripMenuItem3, Me.ZatvotiKnjizenjeToolStripMenuItem})
        Me.NalogToolStripMenuItem.Name = "NalogToolStripMenuItem"
        Me.NalogToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.NalogToolStripMenuItem.Text = "Nalog"
        Me.NalogToolStripMenuItem.Visible = False
        '
        'NoviToolStripMenuItem
        '
        Me.NoviToolStripMenuItem.Name = "NoviToolStripMenuItem"
        Me.NoviToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.NoviToolStripMenuItem.Text = "Novi"
        '
        'OtvoriToolStripMenuItem
        '
        Me.OtvoriToolStripMenuItem.Name = "OtvoriToolStripMenuItem"
        Me.OtvoriToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.OtvoriToolStripMenuItem.Text = "Otvori"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(157, 6)
        '
        'SpremiToolStripMenuItem
        '
        Me.SpremiToolStripMenuItem.Name = "SpremiToolStripMenuItem"
        Me.SpremiToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.SpremiToolStripMenuItem.Text = "Spremi"
        '
        'IzbrisiToolStripMenuItem
        '
        Me.IzbrisiToolStripMenuItem.Name = "IzbrisiToolStripMenuItem"
        Me.IzbrisiToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.IzbrisiToolStripMenuItem.Text = "Izbrisi"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(157, 6)
        '
        'PregledStampeToolStripMenuItem
        '
        Me.PregledStampeToolStripMenuItem.Name = "PregledStampeToolStripMenuItem"
        Me.PregledStampeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PregledStampeToolStripMenuItem.Text = "Pregled stampe"
        '
        'StampajToolStripMenuItem
        '
        Me.StampajToolStripMenuItem.Name = "StampajToolStripMenuItem"
        Me.StampajToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.StampajToolStripMenuItem.Text = "Stampaj"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(157, 6)
        '
        'ZatvotiKnjizenjeToolStripMenuItem
        '
        Me.ZatvotiKnjizenjeToolStripMenuItem.Name = "ZatvotiKnjizenjeToolStripMenuItem"
        Me.ZatvotiKnjizenjeToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ZatvotiKnjizenjeToolStripMenuItem.Text = "Zatvoti knjizenje"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ToolStripMenuItem5, Me.ZakljucnaKnjizenjaToolStripMenuItem, Me.PrenosPocetnogStanjaToolStripMenuItem, Me.KalkulatorToolStripMenuItem, Me.FinasijskiKalkulatorToolStripMenuItem, Me.SemaKnjizenjaToolStripMenuItem, Me.EPDVProgramToolStripMenuItem, Me.ServisniAlatiToolStripMenuItem, Me.ToolStripMenuItem10, Me.IzradaKUFIKIFUEPDVToolStripMenuItem, Me.ToolStripMenuItem11, Me.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem, Me.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem, Me.FinansijskiIzvještajToolStripMenuItem, Me.IspravkeToolStripMenuItem, Me.PopraviSifrePartenaraToolStripMenuItem, Me.ToolStripMenuItem12, Me.DodajKorisnikaToolStripMenuItem, Me.PromijeniSifruToolStripMenuItem, Me.ToolStripMenuItem14, Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(43, 20)
        Me.ToolsMenu.Text = "Alati"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.OptionsToolStripMenuItem.Text = "Podesavanja"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(263, 6)
        Me.ToolStripMenuItem5.Visible = False
        '
        'ZakljucnaKnjizenjaToolStripMenuItem
        '
        Me.ZakljucnaKnjizenjaToolStripMenuItem.Name = "ZakljucnaKnjizenjaToolStripMenuItem"
        Me.ZakljucnaKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ZakljucnaKnjizenjaToolStripMenuItem.Text = "Zakljucna knjizenja"
        Me.ZakljucnaKnjizenjaToolStripMenuItem.Visible = False
        '
        'PrenosPocetnogStanjaToolStripMenuItem
        '
        Me.PrenosPocetnogStanjaToolStripMenuItem.Name = "PrenosPocetnogStanjaToolStripMenuItem"
        Me.PrenosPocetnogStanjaToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.PrenosPocetnogStanjaToolStripMenuItem.Text = "Prenos pocetnog stanja"
        Me.PrenosPocetnogStanjaToolStripMenuItem.Visible = False
        '
        'KalkulatorToolStripMenuItem
        '
        Me.KalkulatorToolStripMenuItem.Name = "KalkulatorToolStripMenuItem"
        Me.KalkulatorToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.KalkulatorToolStripMenuItem.Text = "Kalkulator"
        Me.KalkulatorToolStripMenuItem.Visible = False
        '
        'FinasijskiKalkulatorToolStripMenuItem
        '
        Me.FinasijskiKalkulatorToolStripMenuItem.Name = "FinasijskiKalkulatorToolStripMenuItem"
        Me.FinasijskiKalkulatorToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.FinasijskiKalkulatorToolStripMenuItem.Text = "Finasijski kalkulator"
        Me.FinasijskiKalkulatorToolStripMenuItem.ToolTipText = "Bilans stanja, bilans uspjeha,  opšti obračuni"
        '
        'SemaKnjizenjaToolStripMenuItem
        '
        Me.SemaKnjizenjaToolStripMenuItem.Name = "SemaKnjizenjaToolStripMenuItem"
        Me.SemaKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.SemaKnjizenjaToolStripMenuItem.Text = "Šema knjiženja"
        Me.SemaKnjizenjaToolStripMenuItem.Visible = False
        '
        'EPDVProgramToolStripMenuItem
        '
        Me.EPDVProgramToolStripMenuItem.Name = "EPDVProgramToolStripMenuItem"
        Me.EPDVProgramToolStripMenuItem.Size = New System.Drawing.Size(263, 6)
        Me.EPDVProgramToolStripMenuItem.Visible = False
        '
        'ServisniAlatiToolStripMenuItem
        '
        Me.ServisniAlatiToolStripMenuItem.Name = "ServisniAlatiToolStripMenuItem"
        Me.ServisniAlatiToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ServisniAlatiToolStripMenuItem.Text = "Uvoz / Izvoz"
        Me.ServisniAlatiToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(263, 6)
        Me.ToolStripMenuItem10.Visible = False
        '
        'IzradaKUFIKIFUEPDVToolStripMenuItem
        '
        Me.IzradaKUFIKIFUEPDVToolStripMenuItem.Name = "IzradaKUFIKIFUEPDVToolStripMenuItem"
        Me.IzradaKUFIKIFUEPDVToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.IzradaKUFIKIFUEPDVToolStripMenuItem.Text = "Izrada KUF i KIF u ePDV"
        Me.IzradaKUFIKIFUEPDVToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(263, 6)
        '
        'IzradaReyervneKopijeBazaPodatakaToolStripMenuItem
        '
        Me.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem.Name = "IzradaReyervneKopijeBazaPodatakaToolStripMenuItem"
        Me.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem.Text = "Izrada rezervne kopije baza podataka"
        '
        'VraćanjePodatakaIzRezervneKopijeToolStripMenuItem
        '
        Me.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.Name = "VraćanjePodatakaIzRezervneKopijeToolStripMenuItem"
        Me.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.Text = "Vraćanje podataka iz rezervne kopije"
        '
        'FinansijskiIzvještajToolStripMenuItem
        '
        Me.FinansijskiIzvještajToolStripMenuItem.Name = "FinansijskiIzvještajToolStripMenuItem"
        Me.FinansijskiIzvještajToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.FinansijskiIzvještajToolStripMenuItem.Text = "Finansijski izvještaj"
        '
        'IspravkeToolStripMenuItem
        '
        Me.IspravkeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem, Me.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem, Me.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem, Me.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem, Me.ToolStripMenuItem8, Me.ZamjenaStarihKontaSaNovimToolStripMenuItem, Me.ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem, Me.ToolStripMenuItem13, Me.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem})
        Me.IspravkeToolStripMenuItem.Name = "IspravkeToolStripMenuItem"
        Me.IspravkeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.IspravkeToolStripMenuItem.Text = "Ažuriranja"
        '
        'ProvjerritiIIspravitiKontaPartneraToolStripMenuItem
        '
        Me.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem.Name = "ProvjerritiIIspravitiKontaPartneraToolStripMenuItem"
        Me.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem.Text = "Provjerriti i ispraviti konta partnera"
        '
        'AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem
        '
        Me.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem.Name = "AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem"
        Me.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem.Text = "Azuriratj podatke o partnerima u dnevniku knjizenja"
        '
        'Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem
        '
        Me.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem.Name = "Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem"
        Me.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem.Text = "Azurirati 4700 sa podacima o partnerima i osnovicom PDV-a"
        '
        'IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem
        '
        Me.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem.Name = "IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem"
        Me.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem.Text = "Ispravi konta kupaca da budu bez analtike po poslovnim jedinicama"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(428, 6)
        '
        'ZamjenaStarihKontaSaNovimToolStripMenuItem
        '
        Me.ZamjenaStarihKontaSaNovimToolStripMenuItem.Name = "ZamjenaStarihKontaSaNovimToolStripMenuItem"
        Me.ZamjenaStarihKontaSaNovimToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.ZamjenaStarihKontaSaNovimToolStripMenuItem.Text = "Zamjena starih konta sa novim"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(428, 6)
        '
        'SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem
        '
        Me.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem.Name = "SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem"
        Me.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem.Text = "Sravni stanje dnevnika na dvije decimale"
        '
        'PopraviSifrePartenaraToolStripMenuItem
        '
        Me.PopraviSifrePartenaraToolStripMenuItem.Name = "PopraviSifrePartenaraToolStripMenuItem"
        Me.PopraviSifrePartenaraToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.PopraviSifrePartenaraToolStripMenuItem.Text = "Popravi sifre partenara"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(263, 6)
        '
        'DodajKorisnikaToolStripMenuItem
        '
        Me.DodajKorisnikaToolStripMenuItem.Name = "DodajKorisnikaToolStripMenuItem"
        Me.DodajKorisnikaToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.DodajKorisnikaToolStripMenuItem.Text = "Dodaj korisnika"
        '
        'PromijeniSifruToolStripMenuItem
        '
        Me.PromijeniSifruToolStripMenuItem.Name = "PromijeniSifruToolStripMenuItem"
        Me.PromijeniSifruToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.PromijeniSifruToolStripMenuItem.Text = "Promijeni sifru"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(263, 6)
        '
        'ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem
        '
        Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem.Name = "ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem"
        Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem.Text = "Zakljucaj godinu za daljnje izmjene"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.MojProfilUMiterouToolStripMenuItem, Me.RegistracijaProgramaToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(57, 20)
        Me.HelpMenu.Text = "Pomoc"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem, Me.UredjivanjeDokumenataKnjizenjaToolStripMenuItem, Me.IzradaSemaKnjizenjaToolStripMenuItem, Me.KnjizenjeAutomatskoToolStripMenuItem, Me.KnjizenjeRucnoKrozTabeluToolStripMenuItem, Me.KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem, Me.DokumentiProgramaToolStripMenuItem, Me.NapredoStampanjeSvihDokumenataToolStripMenuItem, Me.IspravkeIResavanjeProblemaToolStripMenuItem})
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ContentsToolStripMenuItem.Text = "Sadrzaj"
        '
        'PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem
        '
        Me.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem.Name = "PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem"
        Me.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem.Text = "Podesavanje programa i unosenje firmi"
        '
        'UredjivanjeDokumenataKnjizenjaToolStripMenuItem
        '
        Me.UredjivanjeDokumenataKnjizenjaToolStripMenuItem.Name = "UredjivanjeDokumenataKnjizenjaToolStripMenuItem"
        Me.UredjivanjeDokumenataKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.UredjivanjeDokumenataKnjizenjaToolStripMenuItem.Text = "Uredjivanje dokumenata knjizenja"
        '
        'IzradaSemaKnjizenjaToolStripMenuItem
        '
        Me.IzradaSemaKnjizenjaToolStripMenuItem.Name = "IzradaSemaKnjizenjaToolStripMenuItem"
        Me.IzradaSemaKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.IzradaSemaKnjizenjaToolStripMenuItem.Text = "Izrada sema knjizenja"
        '
        'KnjizenjeAutomatskoToolStripMenuItem
        '
        Me.KnjizenjeAutomatskoToolStripMenuItem.Name = "KnjizenjeAutomatskoToolStripMenuItem"
        Me.KnjizenjeAutomatskoToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.KnjizenjeAutomatskoToolStripMenuItem.Text = "Automatsko knjizenje po semama knjizenja"
        '
        'KnjizenjeRucnoKrozTabeluToolStripMenuItem
        '
        Me.KnjizenjeRucnoKrozTabeluToolStripMenuItem.Name = "KnjizenjeRucnoKrozTabeluToolStripMenuItem"
        Me.KnjizenjeRucnoKrozTabeluToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.KnjizenjeRucnoKrozTabeluToolStripMenuItem.Text = "Rucno knjizenje kroz tabelu"
        '
        'KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem
        '
        Me.KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem.Name = "KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem"
        Me.KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem.Text = "Rucno knjizenje kroz iskacuci prozor"
        '
        'DokumentiProgramaToolStripMenuItem
        '
        Me.DokumentiProgramaToolStripMenuItem.Name = "DokumentiProgramaToolStripMenuItem"
        Me.DokumentiProgramaToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.DokumentiProgramaToolStripMenuItem.Text = "Dokumenti programa"
        '
        'NapredoStampanjeSvihDokumenataToolStripMenuItem
        '
        Me.NapredoStampanjeSvihDokumenataToolStripMenuItem.Name = "NapredoStampanjeSvihDokumenataToolStripMenuItem"
        Me.NapredoStampanjeSvihDokumenataToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.NapredoStampanjeSvihDokumenataToolStripMenuItem.Text = "Napredo stampanje svih dokumenata"
        '
        'IspravkeIResavanjeProblemaToolStripMenuItem
        '
        Me.IspravkeIResavanjeProblemaToolStripMenuItem.Name = "IspravkeIResavanjeProblemaToolStripMenuItem"
        Me.IspravkeIResavanjeProblemaToolStripMenuItem.Size = New System.Drawing.Size(302, 22)
        Me.IspravkeIResavanjeProblemaToolStripMenuItem.Text = "Ispravke i resavanje problema"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(193, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AboutToolStripMenuItem.Text = "O programu"
        '
        'MojProfilUMiterouToolStripMenuItem
        '
        Me.MojProfilUMiterouToolStripMenuItem.Name = "MojProfilUMiterouToolStripMenuItem"
        Me.MojProfilUMiterouToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.MojProfilUMiterouToolStripMenuItem.Text = "Moj profil u Miterou"
        '
        'RegistracijaProgramaToolStripMenuItem
        '
        Me.RegistracijaProgramaToolStripMenuItem.Name = "RegistracijaProgramaToolStripMenuItem"
        Me.RegistracijaProgramaToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.RegistracijaProgramaToolStripMenuItem.Text = "Registracija programa"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.Location = New System.Drawing.Point(10, 129)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(209, 30)
        Me.Button10.TabIndex = 2
        Me.Button10.Text = "Finansijski kalkulator"
        Me.ToolTip.SetToolTip(Me.Button10, "Bilans stanja, bilans uspjeha,  opšti obračuni")
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button18.ForeColor = System.Drawing.Color.Black
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button18.Location = New System.Drawing.Point(11, 127)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(209, 30)
        Me.Button18.TabIndex = 0
        Me.Button18.Text = "Dokumenti knjiženja"
        Me.ToolTip.SetToolTip(Me.Button18, "Dodavanje i uredjivanje dokumenata knjiženja")
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(747, 66)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(28, 28)
        Me.Button21.TabIndex = 24
        Me.ToolTip.SetToolTip(Me.Button21, "Podešavanje podataka o izabranoj firmi")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CheckBox1.Location = New System.Drawing.Point(217, 72)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.CheckBox1, "Prilikom izbora firme za ovu firmu postavi ovu poslovnu godinu")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 99)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 910)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "  Brzi pristup"
        Me.ToolTip.SetToolTip(Me.GroupBox1, "  Brzi pristup")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DarkGreen
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(192, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 27)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "<<"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(155, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 27)
        Me.Label4.TabIndex = 25
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button15)
        Me.GroupBox5.Controls.Add(Me.Button14)
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Button12)
        Me.GroupBox5.Location = New System.Drawing.Point(2, 596)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 243)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Alati"
        Me.ToolTip.SetToolTip(Me.GroupBox5, "Alati")
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(10, 200)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(209, 30)
        Me.Button15.TabIndex = 5
        Me.Button15.Text = "Napredno štampanje"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button14.Location = New System.Drawing.Point(10, 165)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(209, 30)
        Me.Button14.TabIndex = 4
        Me.Button14.Text = "Šema knjiženja"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(12, 93)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(209, 30)
        Me.Button13.TabIndex = 3
        Me.Button13.Text = "Kalkulator"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(10, 57)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(209, 30)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "Prenos pocetnog stanja    "
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.Location = New System.Drawing.Point(10, 21)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(209, 30)
        Me.Button12.TabIndex = 0
        Me.Button12.Text = "Zakljucna knjizenja"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button18)
        Me.GroupBox4.Controls.Add(Me.Button16)
        Me.GroupBox4.Controls.Add(Me.Button17)
        Me.GroupBox4.Controls.Add(Me.Button19)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 427)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(220, 163)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Registri"
        Me.ToolTip.SetToolTip(Me.GroupBox4, "Registri")
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button16.ForeColor = System.Drawing.Color.Black
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button16.Location = New System.Drawing.Point(10, 93)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(209, 30)
        Me.Button16.TabIndex = 2
        Me.Button16.Text = "Kontni plan"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button17.ForeColor = System.Drawing.Color.Black
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(10, 57)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(209, 30)
        Me.Button17.TabIndex = 1
        Me.Button17.Text = "Partneri"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button19.ForeColor = System.Drawing.Color.Black
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button19.Location = New System.Drawing.Point(10, 21)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(209, 30)
        Me.Button19.TabIndex = 0
        Me.Button19.Text = "Firme i poslovne jedinice"
        Me.Button19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button19.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button20)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(220, 393)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dokumenti"
        Me.ToolTip.SetToolTip(Me.GroupBox2, "Dokumenti")
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button20.Location = New System.Drawing.Point(11, 345)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(209, 30)
        Me.Button20.TabIndex = 9
        Me.Button20.Text = "KUF I KIF"
        Me.ToolTip.SetToolTip(Me.Button20, "KUF I KIF")
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(10, 273)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(209, 30)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "Dnevnik blagajne"
        Me.ToolTip.SetToolTip(Me.Button9, "Dnevnik blagajne")
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(11, 309)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(209, 30)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "Bruto bilans"
        Me.ToolTip.SetToolTip(Me.Button8, "Bruto bilans")
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(11, 237)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(209, 30)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "Izvodi otvorenih stavki"
        Me.ToolTip.SetToolTip(Me.Button7, "Izvodi otvorenih stavki")
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(10, 201)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(209, 30)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "Dugovanja"
        Me.ToolTip.SetToolTip(Me.Button6, "Dugovanja")
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(11, 165)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(209, 30)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Potraživanja"
        Me.ToolTip.SetToolTip(Me.Button5, "Potraživanja")
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(10, 129)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(209, 30)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Analitičke kartice"
        Me.ToolTip.SetToolTip(Me.Button4, "Analitičke kartice")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(9, 93)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(209, 30)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Sintetičke kartice"
        Me.ToolTip.SetToolTip(Me.Button3, "Sintetičke kartice")
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(9, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(209, 30)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Nalozi"
        Me.ToolTip.SetToolTip(Me.Button2, "Nalozi")
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(9, 21)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(208, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Dnevnik knjizenja"
        Me.ToolTip.SetToolTip(Me.Button1, "Dnevnik knjizenja")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.Location = New System.Drawing.Point(1365, 66)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(28, 28)
        Me.Button22.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.Button22, "Podešavanje podataka o izabranoj firmi")
        Me.Button22.UseVisualStyleBackColor = True
        Me.Button22.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator7, Me.ToolStripSplitButton1})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1445, 39)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Enabled = False
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.NewToolStripButton.Text = "Novi nalog"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Enabled = False
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.OpenToolStripButton.Text = "Otvaranje naloga iz Arhive"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Enabled = False
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.SaveToolStripButton.Text = "Spremanje (Zakljucenje) vidljivog naloga"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Enabled = False
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.PrintToolStripButton.Text = "Stampanje vidljivog naloga"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Enabled = False
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.PrintPreviewToolStripButton.Text = "Pregled stampe vidljivog naloga"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Tekući nalog finansijskog knjigovodstva"
        Me.ToolStripButton1.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        Me.ToolStripSeparator7.Visible = False
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DomaćaValutaToolStripMenuItem, Me.StranaValuatToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(48, 36)
        Me.ToolStripSplitButton1.Text = "Knjiženje dnevnog izvještaja blagajne"
        Me.ToolStripSplitButton1.Visible = False
        '
        'DomaćaValutaToolStripMenuItem
        '
        Me.DomaćaValutaToolStripMenuItem.Name = "DomaćaValutaToolStripMenuItem"
        Me.DomaćaValutaToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DomaćaValutaToolStripMenuItem.Text = "Domaća valuta"
        '
        'StranaValuatToolStripMenuItem
        '
        Me.StranaValuatToolStripMenuItem.Name = "StranaValuatToolStripMenuItem"
        Me.StranaValuatToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.StranaValuatToolStripMenuItem.Text = "Strana valuta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Poslovna godina"
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(134, 66)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(77, 28)
        Me.ComboBox1.TabIndex = 11
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(313, 66)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(427, 28)
        Me.ComboBox2.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(258, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Firma"
        '
        'ComboBox3
        '
        Me.ComboBox3.BackColor = System.Drawing.Color.White
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(917, 66)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(442, 28)
        Me.ComboBox3.TabIndex = 16
        Me.ComboBox3.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(781, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Poslovna jedinica"
        Me.Label3.Visible = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 1009)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1445, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(610, 33)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(440, 20)
        Me.ProgressBar1.TabIndex = 22
        Me.ProgressBar1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 63)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1445, 36)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem
        '
        Me.ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem.Name = "ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem"
        Me.ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem.Size = New System.Drawing.Size(431, 22)
        Me.ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem.Text = "Zamijeni konto sa drugim kontom u dnevniku knjizenja"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1445, 1031)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.Text = "Mitero - FIK 10 Pro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
