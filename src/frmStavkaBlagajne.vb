Public Class frmStavkaBlagajne
    ' Enters a new receipt or payment of the cash book day (ID_STAVKE_DB = 0) or edits the row
    ' of TMP dnevnikblagajne whose id is ID_STAVKE_DB; frmDnevnikBlagajne shows it in its grid.

End Class
