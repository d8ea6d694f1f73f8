''' <summary>
''' Import from ERKOS files: books the Welnerio documents of a period into the voucher in preparation.
''' </summary>
Public Class frmImportFromWelnerio
    Inherits System.Windows.Forms.Form

    Friend WithEvents DatePickerDo As New System.Windows.Forms.DateTimePicker

End Class
