''' <summary>
''' Settings window: the [BAZE], [STOPE], [KONTA] and [NACINRADA] keys of quaviria.ini that
''' LOADPROGRAM reads, one tree node a group, in SELEKTNODE's order (0 BAZE, 1 STOPE, 2 KONTA,
''' 3 NACINRADA). LOADPROGRAM opens it at the group of a missing required key (marked *); Spremi
''' writes the keys and runs LOADPROGRAM again.
''' </summary>
Public Class frmPodesavanje1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The same index picks the INI section here, the tree node, and the panel in Grupa. They must
    ''' stay in the same order as SELEKTNODE's numbering.
    ''' </summary>
    Private ReadOnly Grupe As String() = {"BAZE", "STOPE", "KONTA", "NACINRADA"}
    ''' <summary>
    ''' A trailing * marks a required key. TrimEnd removes it for both the box name and the INI key,
    ''' so "KURSEUR*" is read and written as KURSEUR in [STOPE].
    ''' </summary>
    Private ReadOnly Kljucevi As String()() = {
        New String() {"PATH_GLAVNA_BAZA*", "SERVER_PUTANJA*", "FASCIKA_TMP*", "DIR_TEMPLATE_BAZA*", "DIR_DATA_FOLDER*",
                      "DIR_ePDV_FOLDER", "KONTNIPLAN_BAZA", "PARTNERI_BAZA"},
        New String() {"KURSEUR*", "STOPA_PDV*", "PR_STOPA_PDV*", "STOPA_PAUSAL*"},
        New String() {"KONTO_BLAGAJNA*", "KONTO_BLAGAJNA_SV*", "KONTO_PRELAZNI*", "KONTO_PRELAZNI_SV*", "KONTO_DOBAVLJACI*",
                      "KONTO_DOBAVLJACI_FBIH*", "KONTO_DOBAVLJACI_BD*", "KONTO_DOBAVLJACI_UVOZ*", "KONTO_KUPCI*", "KONTO_KUPCI_FBIH*",
                      "KONTO_KUPCI_BD*", "KONTO_KUPCI_IZVOZ*", "KONTO_PDV_ULAZNI*", "KONTO_PDV_IZLAZNI*", "KONTO_PDV_IZLAZNI_GOT",
                      "KONTO_PDV_IZLAZNI_FLICA"},
        New String() {"IZNOSI_KALK*", "TRI_KOMBA*", "ACROBAT_PREGLED*", "ORAZAC_KNJ_UPRE_NAL*", "GASENJE_PROZORA_KARTICE*",
                      "GASENJE_PROZORA_BILANSA*", "SEMA_MDI*", "ACROBAT_KARTICE", "ZAJEDNICKAKNJIZENJA", "NACIN_UNOSENJA_DATUMA",
                      "PARTNERI_ZAJEDNICKI", "KONTNIPLAN_ZAJEDNICKI", "OTVORI_NALOG", "POSTAVI_NA_PRETODNU_PG", "INPORT_RMK",
                      "KONTO_PDV_IZLAZNI_ANALITIKA"}}

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ' One scrolling panel of labelled boxes a group; each box is named after its key.
    Private Grupa(3) As System.Windows.Forms.Panel

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange({New TreeNode("Baze podataka"), New TreeNode("Stope"), New TreeNode("Konta"), New TreeNode("Način rada")})
        Me.TreeView1.Size = New System.Drawing.Size(170, 420)
        Me.Button1.Location = New System.Drawing.Point(420, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 28)
        Me.Button1.Text = "Spremi"
        Me.Button2.Location = New System.Drawing.Point(525, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 28)
        Me.Button2.Text = "Zatvori"
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 44)
        For g = 0 To 3
            Grupa(g) = New System.Windows.Forms.Panel With {.Name = "Panel" & Grupe(g), .Dock = DockStyle.Fill, .AutoScroll = True, .Visible = False}
            For i = 0 To Kljucevi(g).Length - 1
                Grupa(g).Controls.Add(New System.Windows.Forms.Label With {.Text = Kljucevi(g)(i), .Location = New System.Drawing.Point(12, 15 + 30 * i), .Size = New System.Drawing.Size(270, 20)})
                Grupa(g).Controls.Add(New System.Windows.Forms.TextBox With {.Name = Kljucevi(g)(i).TrimEnd("*"c), .Location = New System.Drawing.Point(290, 12 + 30 * i), .Size = New System.Drawing.Size(320, 23)})
            Next
            Me.Controls.Add(Grupa(g))
        Next
        Me.ClientSize = New System.Drawing.Size(800, 464)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmPodesavanje1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Podešavanja programa"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmPodesavanje1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        For g = 0 To 3
            For Each k In Kljucevi(g)
                ' Only the text boxes get a Name, so looking a key up by name finds its box and
                ' never its label.
                Grupa(g).Controls(k.TrimEnd("*"c)).Text = INI.GetINISetting(Grupe(g), k.TrimEnd("*"c))
            Next
        Next
        ' SELEKTNODE must be 0 to 3. Selecting the node also raises AfterSelect, which shows the
        ' same panel again.
        TreeView1.SelectedNode = TreeView1.Nodes(SELEKTNODE)
        Grupa(SELEKTNODE).Visible = True
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        For g = 0 To 3
            ' Exactly one panel stays visible; for example, choosing node 2 shows only the KONTA
            ' boxes.
            Grupa(g).Visible = (g = e.Node.Index)
        Next
    End Sub

    ' An emptied box deletes its key, so a required one is asked for again.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        For g = 0 To 3
            For Each k In Kljucevi(g)
                ' Trimming means a box holding only spaces counts as empty.
                Dim vrijednost = Grupa(g).Controls(k.TrimEnd("*"c)).Text.Trim()
                INI.PutINISetting(Grupe(g), k.TrimEnd("*"c), If(vrijednost = "", Nothing, vrijednost))
            Next
        Next
        ' Rerunning LOADPROGRAM applies the new values at once; this window stays open.
        Call LOADPROGRAM()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
