Imports System.Windows.Forms
Imports BCSystem2007
''' <summary>
''' ComClass ties this control to the three GUIDs below, which form its identity for COM clients.
''' </summary>
<Microsoft.VisualBasic.ComClass(BCDesktop.ClassId, BCDesktop.InterfaceId, BCDesktop.EventsId)> Public Class BCDesktop

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "ABFAE2E3-8729-497f-A427-4F528E833204"
    Public Const InterfaceId As String = "2DE3939A-7F3E-4a13-B092-60541750CF7D"
    Public Const EventsId As String = "21569582-1AEB-4553-A1D4-68FA48A83D50"
#End Region

    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        ' Call MyBase.New if this class is inherited.
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add initialization code after InitializeComponent

        OnCreateControl()


    End Sub

#Region "Register/UnRegister for use in managed controls"
    <System.Runtime.InteropServices.ComRegisterFunction(), _
     System.ComponentModel.EditorBrowsable( _
        System.ComponentModel.EditorBrowsableState.Never)> _
    Private Overloads Shared Sub Register(ByVal t As Type)
        ' Runs when the assembly is registered for COM, so the class is also registered as an
        ' ActiveX control.
        ComRegistration.RegisterControl(t)
    End Sub
    <System.Runtime.InteropServices.ComUnregisterFunction(), _
     System.ComponentModel.EditorBrowsable( _
        System.ComponentModel.EditorBrowsableState.Never)> _
    Private Overloads Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub
#End Region

    ' These events mimic those of UserControl,
    Public Shadows Event Click()
    Public Shadows Event DblClick()

    ''' <summary>
    ''' Forwards the .NET click as the parameterless Click event that COM clients see.
    ''' </summary>
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DblClick()
    End Sub

#Region "Properties Mapped To UserControl"
    ''' <summary>
    ''' Allows the control to become visible.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' Enables/Disables the control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the foreground color of the control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Shadows Property ForegroundColor() As Integer
        Get
            ' COM clients pass colors as OLE color integers, so both directions convert to and
            ' from Color.
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the background color for the control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Shadows Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the background image displayed in the control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Overrides Property BackgroundImage() As Image
        Get
            ' Always reports no image. The setter always clears the image and shows a message only
            ' when a real image was passed.
            Return Nothing
        End Get
        Set(ByVal Value As Image)
            If Value IsNot Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

#End Region
#Region "Methods Mapped To UserControl"
    ''' <summary>
    ''' Invalidates the control and causes a paint message to be sent to the control.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub
#End Region
#Region "Additional Interop Handling"
    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub


    ''' <summary>
    ''' Callers must hold unmanaged-code permission to link to this override.
    ''' </summary>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SETFOCUS As Int32 = 7

        ' Gaining window focus raises Enter here. The message still goes on to the base class.
        If m.Msg = WM_SETFOCUS Then
            OnEnter(New EventArgs)
        Else
            Const WM_PARENTNOTIFY As Int32 = 528

            If m.Msg = WM_PARENTNOTIFY Then
                Const WM_LBUTTONDOWN As Int32 = 513
                Const WM_MBUTTONDOWN As Int32 = 519

                ' A click on a child window raises Enter only when focus is outside the control,
                ' so Enter is not raised twice.
                If m.WParam.ToInt32 = WM_LBUTTONDOWN OrElse _
                   m.WParam.ToInt32 = WM_MBUTTONDOWN Then
                    If Not Me.ContainsFocus Then
                        OnEnter(New EventArgs)
                    End If
                End If
            End If

            Const WM_DESTROY As Int32 = 2

            ' Disposes the control when the host destroys its window. The guard stops a second
            ' Dispose when WM_DESTROY comes from Dispose itself.
            If m.Msg = WM_DESTROY AndAlso _
                Not (Me.IsDisposed OrElse Me.Disposing) Then
                Me.Dispose()
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    ' Wire up Enter and Leave events of standard .Net children
    ' to prevent them from being tripped more than once when 
    ' the contained focus changes on the composite control.
    Private Sub InteropUserControl_ControlAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Every added child reports its focus changes to ValidationHandler.
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf Me.ValidationHandler)
    End Sub

    Friend Sub ValidationHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Focus moving between children inside the control is ignored. Leave and validation run
        ' only when focus leaves the control as a whole.
        If Me.ContainsFocus Then
            Return
        Else
            Me.OnLeave(e)
            If Me.CausesValidation Then
                Dim cancelArgs As New System.ComponentModel.CancelEventArgs
                Me.OnValidating(cancelArgs)
                ' A cancelled Validating sends focus back to the active child and skips Validated.
                If cancelArgs.Cancel AndAlso Me.ActiveControl IsNot Nothing Then
                    'This should be the cleanest way to
                    'reinstate the focus that caused the event
                    'to fire, I would also assume that the
                    'WndProc may be used to suppress the other
                    'events that are associated with focus.
                    Me.ActiveControl.Focus()
                Else
                    Me.OnValidated(e)
                End If
            End If
        End If

    End Sub
#End Region

    'WrapperSyroLix2008 Class---

    Dim mvarWrapperSyroLix2008 As NetHosting.WrapperSyroLix2008
    Dim BCMainUI As BCSystem2007.BCMainUI
    Dim mvarBCBaseUC As Object
    Dim FormActivator As FormActivator


    ''' <summary>
    ''' The wrapper must not be Nothing, since its members are read at once. With no screen, the
    ''' wrapper is stored but nothing is hosted.
    ''' </summary>
    Public WriteOnly Property WrapperSyroLix2008() As NetHosting.WrapperSyroLix2008
        Set(value As NetHosting.WrapperSyroLix2008)
            mvarWrapperSyroLix2008 = value
            BCMainUI = value.BCMainUI
            'Propiedad de solo escritura para alojar el objeto (visualizable) en el desktop
            mvarBCBaseUC = value.FormToDesktop
            If mvarBCBaseUC Is Nothing Then
                Exit Property
            End If
            Me.Controls.Add(mvarBCBaseUC)
            ' Fill makes the hosted screen cover the whole control area.
            mvarBCBaseUC.Dock = DockStyle.Fill
            'Suscripcion para que se muestre el BusyIndicator
            Try
                ' Screens without IDesktopForm are hosted without busy events. A failure while
                ' subscribing is swallowed, so the screen stays hosted.
                Dim INF As DalriVan.IDesktopForm = TryCast(mvarBCBaseUC, DalriVan.IDesktopForm)
                If INF IsNot Nothing Then
                    AddHandler INF.BWorkerStart, AddressOf BWorkerStart
                    AddHandler INF.BWorkerComplete, AddressOf BWorkerComplete
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property
    'Interop methods ------------------------
    Public Function OIDR() As String
        ' mvarBCBaseUC is an Object, so this call is bound late and fails at run time if the
        ' member is absent.
        Return mvarBCBaseUC.BCObjectUIO.OIDR
    End Function

    Public Function Preview() As String
        Return mvarBCBaseUC.BCObjectUIO.Preview
    End Function

    Public Function FormID_OnDeskTop() As String
        ' Throws if the screen lacks IDesktopForm, unlike the setter below, which swallows the
        ' failure.
        Return CType(mvarBCBaseUC, DalriVan.IDesktopForm).FormID_OnDeskTop
    End Function

    Public Sub SetFormID_OnDeskTop(ByVal FormID_OnDeskTop As String)
        Try
            CType(mvarBCBaseUC, DalriVan.IDesktopForm).FormID_OnDeskTop = FormID_OnDeskTop
        Catch ex As Exception

        End Try
    End Sub


    Public Function Icon() As String
        Return mvarBCBaseUC.BCObjectUIO().GetIconKey().Icon
    End Function

    Public Sub ActivateForm()
        ' The form is invisible and topmost. Showing and focusing it brings the application
        ' forward, and DoEvents lets those messages run before returning.
        Dim FormActivator As New FormActivator
        FormActivator.Show()
        FormActivator.Focus()
        Application.DoEvents()
        ' Opacity 0 is not honoured without a compositing window manager (Mono, X), nor does the
        ' focus move on by itself there: closed here, so it never stays open over the desktop.
        FormActivator.Close()
        FormActivator = Nothing
    End Sub

    Public Function QueryRemove() As Boolean
        Try
            ' Any failure, including no hosted screen, counts as permission to close.
            QueryRemove = mvarBCBaseUC.QueryRemove
        Catch ex As Exception
            QueryRemove = True
        End Try
    End Function

    ''' <summary>
    ''' Manejador de evento LoadingAsync
    ''' </summary>
    ''' <param name="Sender">La instancia del control que ejecuto el método BWork</param>
    ''' <param name="e">Evento incrementado por el control usado para alimentar el arbol de objetos</param>
    ''' <remarks>
    ''' Las variables y objetos privados son persistentes en el formulario (scope de clase), asi estan disponibles para descargarlas cuando recibamos
    ''' el evento LoadAsync finalizado. El argumento e, o el objeto Sender pueden ser usados para recuperar instancias particulares del evento LoadAsync
    ''' que dispararon. Asuma que el contenedor del formulario puede disparar el evento LoadAsync de varias fuentes diferentes para un mismo formulario
    ''' </remarks>
    Private Sub BWorkerStart(ByVal Sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs)
        StartBusyIndicator(e.ForceBusyIndicator)
    End Sub

    Private Sub BWorkerComplete(ByVal Sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs)
        StopBusyIndicator(e.ForceBusyIndicator)
        ' Both handlers are removed after the first completion, so only the first finished load
        ' brings the window forward. A sender without IDesktopForm makes RemoveHandler throw,
        ' which skips ActivateForm.
        Try
            Dim INF As DalriVan.IDesktopForm = TryCast(Sender, DalriVan.IDesktopForm)
            RemoveHandler INF.BWorkerStart, AddressOf BWorkerStart
            RemoveHandler INF.BWorkerComplete, AddressOf BWorkerComplete
            ActivateForm()
        Catch ex As Exception

        End Try
    End Sub

    Private _BusyIndicatoThread As System.Threading.Thread
    Dim Indicator As BCViews.frmBusyIndicator

    Public Sub StartBusyIndicator(ByVal Force As Boolean)
    End Sub
    ''' <summary>
    ''' Ocultar el indicador ocupado
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StopBusyIndicator(ByVal Force As Boolean)
        If _BusyIndicatoThread Is Nothing Then Exit Sub
        Try
            Indicator.IndicatorClose()
            Indicator = Nothing
        Catch ex As Exception

        End Try
        ' Lets the indicator's close messages be processed before the thread reference is cleared.
        Application.DoEvents()
        _BusyIndicatoThread = Nothing
    End Sub

    Private Sub ShowBCSplashScreen()
        Indicator = New BCViews.frmBusyIndicator
        ' ShowDialog blocks this thread until the indicator closes.
        Indicator.ShowDialog()
    End Sub
End Class
