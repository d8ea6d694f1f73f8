Option Strict Off
Option Explicit On

'''<summary>
'''Report RepSve: all account cards in one: the preformatted lines of svekartice.
'''</summary>
Public Class RepSve
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("svekartice", "red")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "RepSve.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "quaviria.RepSve.rpt"
        End Get
        Set
            'do nothing
        End Set
    End Property
End Class
