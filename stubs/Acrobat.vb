' Stands in for Acrobat Reader's ActiveX PDF control (AxAcroPDFLib.AxAcroPDF, type library AcroPDFLib),
' which cannot be had here. A plain control: it takes the designer's OcxState and a document through
' src, and shows which document it was given.

Namespace Global.AcroPDFLib
    Public Interface IAcroAXDocShim
        Property src As String
    End Interface
End Namespace

Namespace Global.AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize, Global.AcroPDFLib.IAcroAXDocShim

        Private ReadOnly _natpis As New System.Windows.Forms.Label
        Private _src As String = ""

        Public Sub New()
            _natpis.Dock = System.Windows.Forms.DockStyle.Fill
            _natpis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Controls.Add(_natpis)
        End Sub

        Public Property OcxState As System.Windows.Forms.AxHost.State

        ''' <summary>The document shown.</summary>
        Public Property src As String Implements Global.AcroPDFLib.IAcroAXDocShim.src
            Get
                Return _src
            End Get
            Set(ByVal value As String)
                _src = value
                _natpis.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
