Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrenosPocetnogStanjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KalkulatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EPDVProgramToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ServisniAlatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SemaKnjizenjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProvjeraKontnogPlanaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IzradaKUFIKIFUEPDVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BilansUspjehaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinasijskiKalkulatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UredjivanjeDokumenataKnjizenjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IzradaSemaKnjizenjaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnjizenjeAutomatskoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnjizenjeRucnoKrozTabeluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentiProgramaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NapredoStampanjeSvihDokumenataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IspravkeIResavanjeProblemaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IzradaReyervneKopijeBazaPodatakaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VraćanjePodatakaIzRezervneKopijeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents DomaćaValutaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StranaValuatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PregledKnjiženihFakturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PregledKnjiženihFakturaToolStripMenuItem1 As New System.Windows.Forms.ToolStripMenuItem("Pregled knjiženih faktura")
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents FinansijskiIzvještajToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents IspravkeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProvjerritiIIspravitiKontaPartneraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
