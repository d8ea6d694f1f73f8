Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the negated IznosRazlikeUcijeni of the first type '35' document on the given date
    ''' whose brojdok ends in MP or MP-Rn, rounded to two decimals; returns 0 when no such document
    ''' exists.
    ''' </summary>
    Private Function RUCDISKONT(ByVal Datum As String) As Decimal
        RUCDISKONT = 0
        Dim oDbEnginex As DAO.DBEngine = New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        db = oDbEnginex.OpenDatabase(BAZA_IZVOR)
        ' Doubling single quotes keeps the date text inside the SQL string literal.
        rs = db.OpenRecordset("select IznosRazlikeUcijeni from dok_osnovna where tipdok = '35' and datum = '" & Replace(Datum, "'", "''") & "' and (right(brojdok,2) = 'MP' or right(brojdok,5) = 'MP-Rn') ")
        If rs.RecordCount > 0 Then
            RUCDISKONT = Format(0 - rs(0).Value, "0.00")
        End If
        db.Close()
    End Function
    Private Function PDVDISKONT(ByVal Datum As String) As Decimal
        PDVDISKONT = 0
        Dim oDbEnginex As DAO.DBEngine = New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        db = oDbEnginex.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' Datum must be in day.month.four-digit-year form, because each datumdokumenta is
        ' formatted that way before the text comparison.
        rs = db.OpenRecordset("select potrazuje from dnevnik where konto = '" & Replace(KONTO_PDV_IZLAZNI_GOT, "'", "''") & "' and format(datumdokumenta, 'dd.MM.yyyy') = '" & Replace(Datum, "'", "''") & "'")
        If rs.RecordCount > 0 Then
            ' Only the first matching row's potrazuje is returned, not a sum.
            PDVDISKONT = Format(rs(0).Value, "0.00")
        End If
        db.Close()
    End Function
    ''' <summary>
    ''' Nets duguje minus potrazuje over every dnevnik row in accounts starting 1330, 1335 or 1339,
    ''' then negates it; for example, 100 debit and 40 credit give -60.00.
    ''' </summary>
    Private Function ROBAINTF(ByVal Datum As String, ByVal Broj As String) As Decimal
        ROBAINTF = 0
        Dim oDbEnginex As DAO.DBEngine = New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        db = oDbEnginex.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs = db.OpenRecordset("select sum(duguje) - sum(potrazuje) from dnevnik where left(konto,4) = '1330' or left(konto,4) = '1335' or left(konto,4) = '1339' ")
        ' SUM over no rows yields Null, so the result stays 0 in that case.
        If IsDBNull(rs(0).Value) = False Then
            ROBAINTF = Format(0 - rs(0).Value, "0.00")
        End If
        db.Close()
    End Function
    ''' <summary>
    ''' Maps a two-character document type code to its display name; any unlisted code gives an
    ''' empty string.
    ''' </summary>
    Private Function NazivDok(ByVal Tip As String) As String
        NazivDok = ""
        If Tip = "01" Then
            NazivDok = "Nivelacija"
        End If
        If Tip = "10" Then
            NazivDok = "Kalkulacija"
        End If
        If Tip = "11" Then
            NazivDok = "Donos robe iz druge PJ"
        End If
        If Tip = "13" Then
            NazivDok = "Prenos robe u drugu PJ"
        End If
        If Tip = "14" Then
            NazivDok = "Povrat robe dobavljacu"
        End If
        If Tip = "30" Then
            NazivDok = "Izvještaj dnevnog prometa"
        End If
        If Tip = "31" Then
            NazivDok = "Račun"
        End If
        If Tip = "32" Then
            NazivDok = "Račun - otpremnica"
        End If
        If Tip = "35" Then
            NazivDok = "Interna faktura - Prenos"
        End If
        If Tip = "36" Then
            NazivDok = "Povrat robe od kupca"
        End If
    End Function

End Class
