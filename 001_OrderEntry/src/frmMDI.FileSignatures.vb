' Runs a start-up integrity check over files in the application folder and closes the main form
' when a check fails. VerifyInstalledFiles runs three passes in a fixed order. The first calls
' IsFileDigitallySigned and then IsFileSignedByZALVITRO for each listed file. After 퀮 runs, the
' second compares each entry of 큖큍 with the string 퀈 returns for that file. The third calls
' HasExpectedCopyright on a second list. Each failure shows or logs a message, turns off the
' WinForms cross-thread check and calls Me.Close.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports Infrastructure

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when an exception reaches the Catch. A failed check closes the form but
    ''' still falls through to Return True, so callers cannot tell from the result alone that a file
    ''' was rejected.
    ''' </summary>
    Private Function VerifyInstalledFiles() As Boolean
        Try
            ' Elapsed time is logged only when all three passes finish without an exception.
            Dim watch As Stopwatch = New Stopwatch()
            watch.Start()
            Dim appDirectory = Application.StartupPath
            ' The names are relative and joined to the startup folder below. A name that is not
            ' present on disk is skipped, not treated as a failure.
            Dim aFilesToCheck() As String = {a.fn.큟퀋(),
                                             a.fn.큟큗(),
                                             a.fn.큟큅(),
                                             a.fn.큟퀞(),
                                             a.fn.큟쿿(),
                                             a.fn.큟퀺(),
                                             a.fn.큟큮(),
                                             a.fn.큟퀉(),
                                             a.fn.큟큦(),
                                             a.fn.큟큁(),
                                             a.fn.큟퀬(),
                                             a.fn.큟퀅(),
                                             a.fn.큟큌(),
                                             a.fn.큟큉(),
                                             a.fn.큟큝(),
                                             a.fn.큟큭(),
                                             a.fn.퀱큕(),
                                             a.fn.퀱퀫(),
                                             a.fn.퀱퀘(),
                                             a.fn.퀱퀈(),
                                             a.fn.퀱퀀(),
                                             a.fn.퀱큓(),
                                             a.fn.퀱퀂(),
                                             a.fn.퀱클(),
                                             a.fn.퀱큞(),
                                             a.fn.퀱큣(),
                                             a.fn.퀱쿼(),
                                             a.fn.퀱큵(),
                                             a.fn.퀱큃(),
                                             a.fn.퀱퀵(),
                                             a.fn.퀱퀏(),
                                             a.fn.퀱퀐(),
                                             a.fn.퀱큺(),
                                             a.fn.퀱큲(),
                                             a.fn.퀱퀭(),
                                             a.fn.퀱퀲(),
                                             a.fn.퀱퀷(),
                                             a.fn.퀱큨(),
                                             a.fn.퀱큜(),
                                             a.fn.퀽큚(),
                                             a.fn.퀱퀰(),
                                             a.fn.퀱큊(),
                                             a.fn.퀱큰(),
                                             a.fn.퀽퀑()}
            For Each fileCheck In aFilesToCheck
                ' For example, a startup path of C:\App and the name x.dll give C:\App\x.dll. A
                ' rooted name would replace the folder entirely, as Path.Combine does.
                Dim filePath As String = Path.Combine(appDirectory, fileCheck)
                If System.IO.File.Exists(filePath) Then
                    ' OrElse short-circuits, so the certificate subject is read only for files
                    ' that passed the trust call. A file with no signature never reaches
                    ' CreateFromSignedFile.
                    If (Not IsFileDigitallySigned(filePath)) OrElse (Not IsFileSignedByZALVITRO(filePath)) Then
                        MessageBox.Show(a.fn.퀱퀯() & fileCheck & a.fn.퀱큸(), a.fn.퀯큚(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' This is a shared flag, so it disables the cross-thread
                        ' InvalidOperationException for every control in the process. It lets
                        ' Close be called even when this code is not on the UI thread.
                        Control.CheckForIllegalCrossThreadCalls = False
                        Me.Close()
                        ' Exit For leaves only this loop. 퀮 and the two passes below still run
                        ' after the form has been asked to close.
                        Exit For
                    End If
                End If
            Next
            퀮()

            ' Each key is turned into a path under the startup folder, and its value's text is the
            ' string that 퀈 must return for that path. Unlike the other passes, there is no
            ' File.Exists test and no Exit For, so every mismatching entry raises its own message.
            For Each kvp In 큖큍
                Dim filePath As String = Path.Combine(appDirectory, kvp.Key.ToString())
                Dim expectedHash As String = kvp.Value.ToString()
                Dim hash As String = 퀈(filePath)
                If hash <> expectedHash Then
                    MessageBox.Show(a.fn.퀱큱() & kvp.Key, a.fn.퀯큚(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Control.CheckForIllegalCrossThreadCalls = False
                    Me.Close()
                End If
            Next

            Dim aLIBToCheck() As String = {a.fn.퀱퀟(),
                                            a.fn.퀱큶(),
                                            a.fn.퀱퀹(),
                                            a.fn.퀱퀌(),
                                            a.fn.퀱퀍(),
                                            a.fn.퀱퀦(),
                                            a.fn.퀱큎(),
                                            a.fn.퀱퀓(),
                                            a.fn.퀱퀆(),
                                            a.fn.퀱큠(),
                                            a.fn.퀱쿾(),
                                            a.fn.퀱퀔(),
                                            a.fn.퀱퀚(),
                                            a.fn.퀱퀎(),
                                            a.fn.퀱퀿(),
                                            a.fn.퀱큆(),
                                            a.fn.퀱큤(),
                                            a.fn.퀱퀙(),
                                            a.fn.퀱큙(),
                                            a.fn.퀱큡(),
                                            a.fn.퀱큳(),
                                            a.fn.퀱큪(),
                                            a.fn.퀱퀽(),
                                            a.fn.퀱큈(),
                                            a.fn.퀱큘(),
                                            a.fn.퀱퀕(),
                                            a.fn.퀱퀡(),
                                            a.fn.퀱퀴(),
                                            a.fn.큟큒(),
                                            a.fn.퀱큛(),
                                            a.fn.퀱퀜(),
                                            a.fn.퀱큹(),
                                            a.fn.퀱퀒(),
                                            a.fn.퀱퀝(),
                                            a.fn.퀱퀠(),
                                            a.fn.퀱큐(),
                                            a.fn.퀱퀤(),
                                            a.fn.퀱퀛(),
                                            a.fn.퀱퀗(),
                                            a.fn.퀱큂(),
                                            a.fn.퀱퀧(),
                                            a.fn.퀱큖(),
                                            a.fn.퀱퀁(),
                                            a.fn.퀱큢(),
                                            a.fn.퀱퀖(),
                                            a.fn.퀱큋(),
                                            a.fn.퀱퀻(),
                                            a.fn.퀱큟(),
                                            a.fn.퀱퀱(),
                                            a.fn.퀱퀄(),
                                            a.fn.퀱큯(),
                                            a.fn.퀱큇(),
                                            a.fn.퀱퀸(),
                                            a.fn.퀱큍(),
                                            a.fn.퀱퀶(),
                                            a.fn.퀱퀣()}

            For Each libraryFile In aLIBToCheck
                Dim filePath As String = Path.Combine(appDirectory, libraryFile)
                If System.IO.File.Exists(filePath) Then
                    ' A file whose version resource cannot be read counts as failing, because
                    ' HasExpectedCopyright turns every exception into False.
                    If Not HasExpectedCopyright(filePath) Then
                        MessageBox.Show(a.fn.퀱퀮() & libraryFile & a.fn.퀱큩())
                        Control.CheckForIllegalCrossThreadCalls = False
                        Me.Close()
                    End If
                End If
            Next
            watch.Stop()
            Logger.WriteLog(a.fn.퀱큄() & watch.Elapsed.TotalSeconds.ToString())
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀱큏() & ex.StackTrace & ex.Message)
            Control.CheckForIllegalCrossThreadCalls = False
            Me.Close()
            Return False
        End Try
        Return True
    End Function
    Private Function HasExpectedCopyright(ByVal filePath As String) As Boolean
        Try
            Dim versionInfo As FileVersionInfo = (FileVersionInfo.GetVersionInfo(filePath))
            ' The field is upper-cased before the Contains test. If LegalCopyright is Nothing,
            ' ToUpper throws and the Catch below returns False.
            If (versionInfo.LegalCopyright.ToUpper().Contains(a.fn.퀱큚()) = False) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Checks that the subject of the signing certificate embedded in the file contains the text
    ''' from a.fn.퀱퀃. Exceptions are not caught here and propagate to the caller.
    ''' </summary>
    Public Function IsFileSignedByZALVITRO(ByVal filePath As String) As Boolean
        Dim signerCertificate As X509Certificate = X509Certificate.CreateFromSignedFile(filePath)
        Dim newXX09 As X509Certificate = New X509Certificate(signerCertificate)
        If (newXX09 IsNot Nothing) Then
            ' String.Contains is ordinal and case-sensitive, and it matches the text anywhere in
            ' the subject distinguished name, not just in one attribute.
            If newXX09.Subject.Contains(a.fn.퀱퀃()) = False Then Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds two marshalled structures, passes them to WinVerifyTrust and reports whether the
    ''' first call returned zero.
    ''' </summary>
    Public Shared Function IsFileDigitallySigned(ByVal filePath As String) As Boolean
        ' The structure records its own marshalled size, computed by Marshal.SizeOf rather than
        ' hard-coded, so it stays correct if the layout changes.
        Dim trustData = New cf() With {
        .퀄퀕 = CType(Marshal.SizeOf(GetType(cf)), UInt32),
        .퀄퀡 = filePath,
        .퀄퀴 = IntPtr.Zero,
        .퀄큛 = IntPtr.Zero
      }
        ' The outer structure refers to this one by pointer, so it is copied into unmanaged memory
        ' that stays valid through both calls.
        Dim trustDataPtr As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(cf)))
        ' fDeleteOld is False because the block has just been allocated and holds nothing to free.
        Marshal.StructureToPtr(trustData, trustDataPtr, False)

        Dim windowsTrustData As New cg() With {
      .퀄퀜 = CType(Marshal.SizeOf(GetType(cg)), UInt32),
      .퀄큹 = IntPtr.Zero,
      .퀄퀒 = IntPtr.Zero,
      .퀄퀝 = 2UI,
      .퀄퀠 = 0UI,
      .퀄큐 = 1UI,
      .퀄퀤 = trustDataPtr,
      .퀄퀛 = 1UI,
      .퀄퀗 = IntPtr.Zero,
      .퀄큂 = IntPtr.Zero,
      .퀄퀧 = 0UI,
      .퀄큖 = 0UI
    }

        Dim windowsTrustDataPtr As IntPtr = IntPtr.Zero
        Dim guidAction As Guid = 큖큸
        ' Only this first result decides the return value.
        Dim result As Integer = WinVerifyTrust(windowsTrustDataPtr, guidAction, windowsTrustData)
        ' The second call reuses the same structure with this field changed from 1 to 2. Its
        ' return value is ignored.
        windowsTrustData.퀄퀛 = 2UI
        Dim ptr As IntPtr = IntPtr.Zero
        guidAction = 큖큸
        WinVerifyTrust(ptr, guidAction, windowsTrustData)
        ' DestroyStructure releases the unmanaged copies of reference fields, such as the path
        ' string, that StructureToPtr created. It must run before FreeHGlobal releases the block
        ' that holds those pointers.
        Marshal.DestroyStructure(trustDataPtr, GetType(cf))
        Marshal.FreeHGlobal(trustDataPtr)

        ' Any nonzero code, including a negative HRESULT-style value, yields False.
        Return (result = 0)
    End Function

    ''' <summary>
    ''' 큖퀦 is disposed only on the explicit disposing path, and the base Form is then always given
    ''' the same flag.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If 큖퀦 IsNot Nothing Then
                큖퀦.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Declaring these controls WithEvents lets Handles clauses bind to their events. Assigning a
    ''' new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents StatusMainFormStrip As Vs2010Renderers.Controls.Vs2010StatusStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TreeLastPanel As GUI.cmpPanel
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContainerPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents StatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel10 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel13 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OrderStatusUserControl21 As OrderEntry.BuySellControl
    Friend WithEvents StatusLabel14 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel15 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel16 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OrderStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents MeSquareOffContextMenuStrip As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents CloseAllPositionsMDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseSelectedPositionsMDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatchOrderSplitter As System.Windows.Forms.Splitter
    Friend WithEvents WatchOrderPanel As System.Windows.Forms.Panel
    Friend WithEvents TreePanelTreeButtons As GUI.cmpPanel
    Friend WithEvents TreePanelHeading As GUI.cmpPanel
    Friend WithEvents TreePanelContractSelector As Ticker.Ticker
    Friend WithEvents TreePanelContractSelectorLabel As GUI.cmpLabel
    Friend WithEvents WatchSplitter As System.Windows.Forms.Splitter
    Friend WithEvents WatchHeading As GUI.cmpPanel
    Friend WithEvents WatchTicker As Ticker.Ticker
    Friend WithEvents WatchLabel As GUI.cmpLabel
    Friend WithEvents CloseOrderEntryButton As GUI.cmpButton
End Class
