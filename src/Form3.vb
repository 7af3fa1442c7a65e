Partial Class Form3
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' The base Form constructor runs first, then InitializeComponent; every control field below
    ''' stays Nothing until that call returns, so any code that touches them must run after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' explicitly rather than by the finalizer, when other managed objects may already be gone.
        If disposing Then
            ' components is Nothing if no container was ever created, and this check keeps Dispose
            ' from throwing in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs in both branches and comes last, so the form's own resources are
        ' released after its child components.
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these menu items' Click events through Handles clauses, and
    ''' Friend makes them reachable from other classes in the same assembly.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
        Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
        
        Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    
        Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
        Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
        Friend WithEvents Panel1 As System.Windows.Forms.Panel
        ''' <summary>
        ''' This grid is declared with the project's EvidenceGrid type rather than a framework grid,
        ''' so its members come from that class.
        ''' </summary>
        Friend WithEvents DataGrid1 As EvidenceGrid
        Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
        Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
        Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
        Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
        Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
        Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
        Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
        Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
        ''' <summary>
        ''' WithEvents allows this hotkey component's events to be handled with Handles clauses in
        ''' the form.
        ''' </summary>
        Friend WithEvents SystemWideHotkeyComponent1 As MCLHotkey.SystemWideHotkeyComponent
        ''' <summary>
        ''' Without WithEvents, Handles clauses cannot bind to this field's events, so any handler
        ''' has to be attached with AddHandler.
        ''' </summary>
        Friend SplitContainer1 As System.Windows.Forms.SplitContainer
        ''' <summary>
        ''' These Private fields can only be reached from inside Form3, unlike the Friend controls
        ''' above.
        ''' </summary>
        Private ImageList2 As System.Windows.Forms.ImageList
        Private ToolBarButton7 As System.Windows.Forms.ToolBarButton
        Private ToolBarButton6 As System.Windows.Forms.ToolBarButton
        Private ToolBarButton5 As System.Windows.Forms.ToolBarButton
#End Region

End Class
