Partial Class frmChart
    Inherits GUI.cmpForm

#Region "Variables/Objects"
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'This is the notorious webbrowser control.  It will contain the HTML layout script
    Friend WithEvents ctlWebBrowser As AxSHDocVw.AxWebBrowser
#End Region

#Region "Dispose"

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "windows Form Code"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChart))
        Me.ctlWebBrowser = New AxSHDocVw.AxWebBrowser()
        Me.SuspendLayout()
        '
        'ctlWebBrowser
        '
        Me.ctlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWebBrowser.Enabled = True
        Me.ctlWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ctlWebBrowser.OcxState = CType(resources.GetObject(a.fn.큓퀘()), System.Windows.Forms.AxHost.State)
        Me.ctlWebBrowser.Size = New System.Drawing.Size(624, 498)
        Me.ctlWebBrowser.TabIndex = 1
        '
        'frmChart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 520)
        Me.Controls.Add(Me.ctlWebBrowser)
        Me.IS_OpenInTab = False
        Me.MyText = a.fn.큺큃()
        Me.Name = a.fn.큺퀵()
        Me.Text = a.fn.큺큃()
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.ctlWebBrowser, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
