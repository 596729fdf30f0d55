' Keeps one shared default instance of this MDI child form and rebuilds it whenever the stored one
' is missing or disposed. The constructor claims that slot only while DefInstance is building it,
' or when this form's type declares the program entry point, and then attaches itself to the main
' form.
Namespace RenbeTix
Partial Public Class frmCoMod
  Inherits System.Windows.Forms.Form

  Private _addressLoaded As Boolean = False
  Private _contactLoaded As Boolean = False
  Private _isCanceled As Boolean = False
  Private _federalLoaded As Boolean = False
  Private _initialized As Boolean = False
  Private _directDepositLoaded As Boolean = False
  Private _canModify As Boolean = False
  Private _isFederalSet As Boolean = False
  Private _companyState As clsCoState = New clsCoState()
  Private _autoFormatEnabled As Boolean = True
  Private _isDisposed As Boolean = False

  Public Sub New()
    MyBase.New()

    If _activeInstance Is Nothing Then
      ' DefInstance raises _isInitializing around its constructor call, so the new form stores
      ' itself before InitializeComponent runs.
      If _isInitializing Then
        _activeInstance = Me
      Else
        ' Any failure reading the entry point leaves the slot unset without stopping construction.
        Try
          'For the start-up form, the first instance created is the default instance.
          If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
            _activeInstance = Me
          End If
        Catch
        End Try
      End If
    End If

    InitializeComponent()

    '--set the specific properties for this window
    MdiParent = AppHost.AppContext.MainForm

  End Sub

  Public Shared Property DefInstance() As frmCoMod
    Get
      ' A closed form is disposed and cannot be shown again, so the next access builds a new one.
      If _activeInstance Is Nothing OrElse _activeInstance.IsDisposed Then
        _isInitializing = True
        _activeInstance = New frmCoMod()
        _isInitializing = False
      End If
      DefInstance = _activeInstance
    End Get
    Set(ByVal Value As frmCoMod)
      _activeInstance = Value
    End Set
  End Property

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Owned components are released only on an explicit Dispose, not during finalization.
    If disposing Then
      If Not (_components Is Nothing) Then
        _components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents tbs As System.Windows.Forms.TabControl

End Class
End Namespace
