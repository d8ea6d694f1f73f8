''' <summary>
''' "Zamjena starih konta sa novim" opens the same window as "Zamijeni konto sa drugim kontom u
''' dnevniku knjizenja": frmZamijeniKonto replaces a "Stari konto" with a "Novi konto".
''' </summary>
Public Class frmZamjenakonta
    Inherits frmZamijeniKonto
End Class
