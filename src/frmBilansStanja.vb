''' <summary>
''' "Finansijski kalkulator" (bilans stanja, bilans uspjeha, opšti obračuni) opens the same window
''' as "Finansijski izvještaj": frmFinansijski builds the balance sheet, the income statement and
''' the annex.
''' </summary>
Public Class frmBilansStanja
    Inherits frmFinansijski
End Class
