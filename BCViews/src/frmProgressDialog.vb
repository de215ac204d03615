Imports BCBaseViews
Imports system.Windows.Forms
Imports BCSystem2007
Imports DalriVan

''' <summary>
''' Cancel only sets boolCancel to True. Nothing in this class resets the flag or stops any work, so
''' the importing code has to read it itself. btnCancel starts hidden in the designer.
''' </summary>
Public Class frmProgressDialog
    Inherits BCDialog
    '------------------------------------------------------------------
    ' Klasse:   frmProgressDialog
    ' 
    ' Funktion: Zeigt den Fortschrittsbalken an und kämmert sich um 
    '           den Abbruch der Importfunktionen 
    '       
    ' Version:  BCD 2.0.1.0
    '------------------------------------------------------------------
#Region "Allgemein"
    '
    '
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
#End Region

#Region "Daten"
#End Region

#Region "Membervariable"
    '-----------------------------------------------------------------------
    '            Membervariable
    '-----------------------------------------------------------------------
    Public boolCancel As Boolean = False
#End Region

#Region "Eigenschaften"
    '-----------------------------------------------------------------------
    '            Eigenschaften
    '-----------------------------------------------------------------------
#End Region

#Region "Ereignisse"
    '-----------------------------------------------------------------------
    '            Ereignisse
    '-----------------------------------------------------------------------
    Private Overloads Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '--------------------------------------------------------------------
        ' Sub:      btnCancel_Click
        ' Funktion: Setzt das Flag, dass abgebrochen wurde 
        '
        ' Parameter
        '   Parameter sender, e ?
        ' Version   BCD 2.0.1.0
        '--------------------------------------------------------------------
        boolCancel = True
    End Sub

    ''' <summary>
    ''' StartPosition is Manual in the designer, so the Top and Left set here are the only placement
    ''' the dialog gets.
    ''' </summary>
    Private Sub frmProgressDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--------------------------------------------------------------------
        ' Sub:      frmProgressDialog_Load
        ' Funktion: Position beim Laden anpassen
        '           
        '
        ' Parameter
        '   Parameter sender, e ?
        ' Version   BCD 2.0.1.0
        '--------------------------------------------------------------------
        Me.Top = My.Computer.Screen.WorkingArea.Height / 2 - Me.Height
        ' The "/" division yields a Double that is converted back to Integer when assigned. For
        ' example, a working-area width of 1920 and a form width of 436 give Left = 742. Top puts
        ' the form's bottom edge at the vertical middle: a height of 1040 and a form height of 150
        ' give Top = 370.
        Me.Left = (My.Computer.Screen.WorkingArea.Width() - Me.Width) / 2
    End Sub

#End Region

#Region "Öffentliche und Friend Methoden"
    '-----------------------------------------------------------------------
    '            Öffentliche und Friend Methoden
    '-----------------------------------------------------------------------
#End Region

#Region "Private Methoden"
    '-----------------------------------------------------------------------
    '            Private Methoden
    '-----------------------------------------------------------------------
#End Region

End Class
