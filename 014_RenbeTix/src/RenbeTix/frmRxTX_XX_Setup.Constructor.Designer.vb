Namespace RenbeTix
Partial Class frmRxTX_XX_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnum.RpIdentifier, _
     ByVal ai_Quarter As Integer, ByVal as_DateString As String, _
     Optional ByVal as_State As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        _reportIdentifier = ae_Identifier
        _setupIndex = ai_Quarter
        _periodText = as_State

        lblTitle.Text = Reports.ReportPrinterBase.ResolveTitle(_reportIdentifier, 0, _periodText).Replace("&", "&&")
        lblPeriod.Text = as_DateString

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
End Namespace
