' Hosts a market watch window and up to five book windows inside panels of one form, so several
' books can be viewed on one screen. A per-user comma list file decides which book goes in which
' panel. LoadPnlSelectedFrmFromFile2 creates each book form, moves its window into a panel with
' SetParent, and registers it in two places: mHshMyHomePgFrm for the resize handlers and
' modGlobal.FormsCollection for the shared key-map methods. A second per-user file stores panel
' sizes and the last market watch. It is read after the layout is built and rewritten on closing,
' once the open watch has been closed. Outside callers reach the hosted books through
' GetRefreshData, ActivateChildForm and RefreshBooks, which skip books not in the layout.
Imports Utilities
Imports System.ComponentModel
Imports LoginBackOfficeIdControl
Imports System.Reflection
Imports GUI
Imports Infrastructure
Imports CommonDialog

Public Class frmMasters
#Region "variable Declarations "
    ''' <summary>
    ''' Book forms hosted in the panels, each Nothing while its book is not in the layout.
    ''' LoadPnlSelectedFrmFromFile2 releases and recreates them, and the refresh methods skip any
    ''' that are Nothing.
    ''' </summary>
    Private mfrmListOrders As New frmListOrders
    Private mfrmListTrades As frmListTrades
    Private mfrmUserMarginDetail As frmUserMarginDetail
    Private mfrmUserStocks As frmUserStocks
    Private mfrmListNetPosition As frmListNetPosition
    'Multi Legged
    Private mfrmMultiLegMW_1 As frmMultiLegMW_1
    ''' <summary>
    ''' Id of the watch hosted in pnlMW, 0 when none; the combo handler compares against it so
    ''' picking the open watch again does nothing.
    ''' </summary>
    Private mintMWID As Int32 = 0
    '==========
    Private Const FORM_SEQ_TXT_FILE As String = "MyHomePageFormsSeq.txt"
    'file for form panel selection size
    Private Const FORM_PNL_TXT_FILE As String = "MyHomePagePanelsSize.txt"
    Private Const BOOK_FORMS_NAME As String = "Net Position,Trade Book,Order Book,User Stocks,User Margin"
    ''' <summary>
    ''' Watch id, as text, captured at closing and read back at load; a nonzero value makes the load
    ''' restore that watch.
    ''' </summary>
    Private mstrBookName As String = a.fn.퀈()
    ''' <summary>
    ''' Combo text of that watch, put back into cmbMarketWatch at load.
    ''' </summary>
    Private mstrOldBookName As String = a.fn.퀈()

    ''' <summary>
    ''' Raw comma list of book names read from the sequence file, or the default sequence when
    ''' nothing usable was read.
    ''' </summary>
    Private mstrFormSeq As String = a.fn.퀈()
    ''' <summary>
    ''' Five slots split from mstrFormSeq; btnConfig_Click hands them to the configuration dialog as
    ''' the current choices.
    ''' </summary>
    Private marrBookForms As String()
    '------------
    Private mHshMyHomePgFrm As Hashtable
#End Region

    ''' <summary>
    ''' Win32 SetParent, used to move a form's window into a panel so a top-level form is drawn as
    ''' part of this screen.
    ''' </summary>
    Public Declare Auto Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer

#Region "constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " form load & closing "
    ''' <summary>
    ''' Builds the screen in a fixed order: combos, then the book layout from the sequence file,
    ''' then panel sizes and the saved watch from the size file. Only after that does it restore the
    ''' watch, because mstrBookName and mstrOldBookName are filled by LoadPnlSelectedFrmFrmFile. An
    ''' error in one step is logged and skips the remaining steps, but the cursor reset and
    ''' IsLoadingOver after the Try still run.
    ''' </summary>
    Private Sub frmMasters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Cursor = Cursors.WaitCursor

            ctlBackOffice.LoginDetails = modGlobal.LoginDetails

            modGlobal.MainMDI.ShowHideMsgPnl()

            modGlobal.ExchangeDetails.FillExchangeCombo(cmbExchanges, True)
            modGlobal.ExchangeDetails.FillMarketCombo(cmbMarket, True)

            ' The first symbol choices use exchange 0 and the equity market constant;
            ' cmbMarket_SelectedIndexChanged replaces them for the selected exchange and market.
            txtSymbol.Choices = modGlobal.DatabaseAccess.GetScriptSymbols(0, CInt(Constants.General.MKT_EQUITY_VALUE), a.fn.퀈(), a.fn.퀈(), False, False, a.fn.퀈(), a.fn.퀈())

            '1- fill the mw combo
            FillMarketWatchCombo()
            '2-fill pnl combos from the file
            LoadPnlSelectedFrmFromFile2()
            '3- fill panel sizes from the file,to be used for resizing panels manually
            LoadPnlSelectedFrmFrmFile()

            '4- Show Marketwatch screen if nothing existing
            cmbMarketWatch.Focus()

            ' A nonzero saved id means a watch was open at the last close, so its combo text is
            ' put back. If the combo matches that text to an item, the selection change opens the
            ' watch through cmbMarketWatch_SelectedIndexChanged. CInt on non-numeric text raises,
            ' and the error is logged.
            If Not mstrBookName.Trim = a.fn.퀈() Then
                If Not CInt(mstrBookName) = 0 Then cmbMarketWatch.Text = mstrOldBookName
            End If
            ' Books are filled at load only for logins without sub-users; otherwise they wait for
            ' btnRefresh, which goes through the same RefreshBooks checks.
            If modGlobal.LoginDetails.HasSubUsers = False Then
                RefreshBooks()
            End If


        Catch ex As Exception
            Logger.WriteLog(a.fn.큸퀿() & ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
        ' Set after the Try so it is True even when a load step failed; frmMasters_Closing sets it
        ' back to False.
        modGlobal.IsLoadingOver = True
    End Sub

    ''' <summary>
    ''' Tears the screen down: it records and closes the open watch, saves the layout and disposes
    ''' every form registered in modGlobal.FormsCollection. It then drops the book references, so
    ''' the next load starts from fresh instances.
    ''' </summary>
    Private Sub frmMasters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' These assignments must come before SavePnlSelectedFrmToFile, which writes them as
            ' the last record. The id is also read before CloseMarketWatch resets mintMWID to 0.
            ' Example: watch 7 open under some combo text saves 7 and that text, letting the next
            ' load restore it.
            mstrBookName = CStr(mintMWID)
            mstrOldBookName = cmbMarketWatch.Text
            If Not mintMWID = 0 Then
                CloseMarketWatch(mintMWID)
            End If
            mintMWID = 0

            SavePnlSelectedFrmToFile()

            Me.Hide()
            ' The extra close message goes only to the net position book, and only when
            ' modGlobal.IsCloseClicked is set.
            If modGlobal.IsCloseClicked = True Then

                If Not mfrmListNetPosition Is Nothing Then

                    mfrmListNetPosition.SendCloseMessage()

                End If

            End If

            ' The loop only disposes; the collection is cleared after it, since removing keys from
            ' a Hashtable while enumerating its Keys raises.
            For Each key As String In modGlobal.FormsCollection.Keys
                DirectCast(modGlobal.FormsCollection.Item(key), cmpForm).Dispose()
            Next

            modGlobal.FormsCollection.Clear()
            If Not mHshMyHomePgFrm Is Nothing Then
                mHshMyHomePgFrm.Clear()
            End If
            mfrmListOrders = Nothing
            mfrmListTrades = Nothing

            mfrmListNetPosition = Nothing
            mfrmUserStocks = Nothing
            mfrmUserMarginDetail = Nothing
            modGlobal.IsLoadingOver = False
        Catch ex As Exception
            Logger.WriteLog(a.fn.큸큆() & ex.Message.ToString)
        End Try
    End Sub

    Private Sub frmMasters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        cmbMarketWatch.Focus()
    End Sub

#End Region

#Region "Saving and Loading "
    ''' <summary>
    ''' Reads the per-user size file written by SavePnlSelectedFrmToFile and applies the stored
    ''' sizes to pnl1, the six content panels and Splitter1. It then loads the last watch id and
    ''' text into mstrBookName and mstrOldBookName. A missing file leaves the designer sizes and the
    ''' field values unchanged.
    ''' </summary>
    Private Sub LoadPnlSelectedFrmFrmFile()

        Dim lstrFilename As String
        Dim file As System.IO.FileStream
        Dim reader As System.IO.StreamReader
        Dim lstrLine As String
        Dim larrCol As String()
        Dim larrtemp As String()
        Try

            ' Built from the same pieces as the path in SavePnlSelectedFrmToFile, with the user id
            ' in the middle, so each login keeps its own file.
            lstrFilename = Application.StartupPath & a.fn.큁() & CStr(modGlobal.LoginDetails.UserId) & a.fn.큸큤()

            If System.IO.File.Exists(lstrFilename) Then

                Try
                    ' Resets attributes to Normal, clearing any read-only or hidden flag before
                    ' the file is opened.
                    System.IO.File.SetAttributes(lstrFilename, IO.FileAttributes.Normal)
                    file = System.IO.File.Open(lstrFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    reader = New System.IO.StreamReader(file)

                    ' The first read discards the heading SavePnlSelectedFrmToFile writes; the
                    ' second gets the size record.
                    lstrLine = reader.ReadLine()
                    lstrLine = reader.ReadLine()
                    If Not CStr(lstrLine.Trim) = a.fn.퀈() Then

                        larrtemp = CType(lstrLine.Split("|"c), String())

                        ' The record is split into groups on '|' and each group on ','. Group 0
                        ' sets pnl1's width and pnlMW's size: a record starting "420,310|" makes
                        ' pnl1 420 wide and pnlMW 420 by 310. A non-numeric field makes CInt
                        ' raise, and the panels after it keep their earlier sizes.
                        larrCol = CType(larrtemp(0).Split(","c), String())
                        pnl1.Width = CInt(larrCol((0)))
                        pnlMW.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                        ' Group 6 holds Splitter1's saved location, and only its X part is used,
                        ' as Left. Groups 1 to 5 follow for pnlNet, pnlTrd, pnlOrd, pnlDP and
                        ' pnlMargin, in the order the save writes them.
                        larrCol = CType(larrtemp(6).Split(","c), String())
                        Me.Splitter1.Left = CInt(larrCol((0)))

                        larrCol = CType(larrtemp(1).Split(","c), String())
                        pnlNet.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                        larrCol = CType(larrtemp(2).Split(","c), String())
                        pnlTrd.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                        larrCol = CType(larrtemp(3).Split(","c), String())
                        Me.pnlOrd.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                        larrCol = CType(larrtemp(4).Split(","c), String())
                        Me.pnlDP.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                        larrCol = CType(larrtemp(5).Split(","c), String())
                        Me.pnlMargin.Size = New Size(CInt(larrCol((0))), CInt(larrCol((1))))

                    End If
                    ' Skips the second heading and reads the record holding the saved watch id and
                    ' text.
                    lstrLine = reader.ReadLine()
                    lstrLine = reader.ReadLine()


                    ' Closed here and set to Nothing so the Finally block does not close them
                    ' again; on an exception the Finally closes them instead.
                    reader.Close()
                    file.Close()

                    reader = Nothing
                    file = Nothing

                    ' If the file ends early, ReadLine returns Nothing and Trim raises; the inner
                    ' Catch logs it, and the two book-name fields keep their earlier values.
                    If CStr(lstrLine.Trim) = a.fn.퀈() Then
                        Return
                    End If
                    ' Split on '|': the first part is the watch id text, the second the combo
                    ' text. A record without '|' raises on the second index after mstrBookName has
                    ' already been set.
                    mstrBookName = lstrLine.Split("|"c)(0)
                    mstrOldBookName = lstrLine.Split("|"c)(1)
                Catch ex As Exception
                    Logger.WriteLog(a.fn.큸퀙() & ex.Message.ToString)
                Finally
                    If Not reader Is Nothing Then reader.Close()
                    If Not file Is Nothing Then file.Close()
                End Try
            End If

        Catch ex As Exception
            Logger.WriteLog(a.fn.큸퀙() & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the size file that LoadPnlSelectedFrmFrmFile reads back: a heading, the panel-size
    ''' record, a second heading and the watch record. frmMasters_Closing calls it after capturing
    ''' the watch id and text. Failures are logged and leave whatever was already written.
    ''' </summary>
    Private Sub SavePnlSelectedFrmToFile()
        Dim fileWrite As System.IO.FileStream
        Dim writer As System.IO.StreamWriter

        Dim lstrFilename As String

        lstrFilename = Application.StartupPath & a.fn.큁() & CStr(modGlobal.LoginDetails.UserId) & a.fn.큸큤()

        Try

            If System.IO.File.Exists(lstrFilename) Then
                ' Deleting first and then opening in Append mode gives a new file on each save, so
                ' records from earlier saves do not remain.
                System.IO.File.Delete(lstrFilename)
            End If

            fileWrite = New System.IO.FileStream(lstrFilename, System.IO.FileMode.Append, System.IO.FileAccess.Write)
            writer = New System.IO.StreamWriter((fileWrite))

            writer.WriteLine(a.fn.큸큙())
            ' Seven groups in fixed order: pnlMW, pnlNet, pnlTrd, pnlOrd, pnlDP, pnlMargin, then
            ' Splitter1's location. The loader reads width and height by position after splitting
            ' on '|' and ',', so its separators and this order have to agree.
            writer.WriteLine(Me.pnlMW.Width.ToString & a.fn.퀘큱() & Me.pnlMW.Height.ToString & a.fn.큄() & Me.pnlNet.Width.ToString & a.fn.퀘큱() & Me.pnlNet.Height.ToString & a.fn.큄() & Me.pnlTrd.Width.ToString & a.fn.퀘큱() & Me.pnlTrd.Height.ToString & a.fn.큄() & Me.pnlOrd.Width.ToString & a.fn.퀘큱() & Me.pnlOrd.Height.ToString & a.fn.큄() & Me.pnlDP.Width.ToString & a.fn.퀘큱() & Me.pnlDP.Height.ToString & a.fn.큄() & Me.pnlMargin.Width.ToString & a.fn.퀘큱() & Me.pnlMargin.Height.ToString & a.fn.큄() & Me.Splitter1.Location.X.ToString & a.fn.퀘큱() & Me.Splitter1.Location.Y.ToString)
            writer.WriteLine(a.fn.큸큡())
            ' Watch id text, then combo text, in the order LoadPnlSelectedFrmFrmFile reads them
            ' into mstrBookName and mstrOldBookName.
            writer.WriteLine(mstrBookName & a.fn.큄() & mstrOldBookName)

            writer.Flush()
            writer.Close()
            fileWrite.Close()
            writer = Nothing
            fileWrite = Nothing

        Catch ex As Exception
            Logger.WriteLog(a.fn.큸큳() & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the book layout from the per-user sequence file. It reads a comma list of book
    ''' names, releases any hosted book forms and fills the panels slot by slot through
    ''' SetUsrCntrlToPnl. It sets docking and splitter visibility so filled panels stack and empty
    ''' ones are hidden. It ends by recreating modGlobal.FormsCollection and registering each hosted
    ''' form, so key-mapped calls reach the new instances. Load and btnConfig_Click both call it.
    ''' </summary>
    Private Sub LoadPnlSelectedFrmFromFile2()

        Dim lstrFilename As String
        Dim file As System.IO.FileStream
        Dim reader As System.IO.StreamReader
        Dim lstrLine As String

        Try

            lstrFilename = Application.StartupPath & a.fn.큁() & CStr(modGlobal.LoginDetails.UserId) & a.fn.큸큪()

            mstrFormSeq = a.fn.퀈()
            If System.IO.File.Exists(lstrFilename) Then
                Try
                    System.IO.File.SetAttributes(lstrFilename, IO.FileAttributes.Normal)
                    file = System.IO.File.Open(lstrFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    reader = New System.IO.StreamReader(file)

                    lstrLine = reader.ReadLine()
                    lstrLine = reader.ReadLine()
                    ' Only the second record of the file is used. A file too short to have one
                    ' raises on Trim and is logged, which, like a blank record, leads to the
                    ' default below.
                    If Not CStr(lstrLine.Trim) = a.fn.퀈() Then mstrFormSeq = lstrLine
                    reader.Close()
                    file.Close()

                    reader = Nothing
                    file = Nothing
                Catch ex As Exception
                    Logger.WriteLog(a.fn.큸퀽() & ex.Message.ToString())
                Finally
                    If Not reader Is Nothing Then reader.Close()
                    If Not file Is Nothing Then file.Close()
                End Try
            End If
            ' Falls back to the built-in sequence from a.fn.큸큈() when nothing usable was read, so
            ' a first login still gets a layout.
            If CStr(mstrFormSeq.Trim) = a.fn.퀈() Then mstrFormSeq = a.fn.큸큈()

            ' Slots 0 to 3 go to pnlNet, pnlTrd, pnlOrd and pnlDP on the right, and slot 4 to
            ' pnlMargin under the watch. A blank entry leaves its panel hidden. With fewer than
            ' five entries, the first index past the end raises, and the silent Catch stops the
            ' rebuild at that slot.
            marrBookForms = mstrFormSeq.Split(","c)

            '-----------------
            If Not mHshMyHomePgFrm Is Nothing Then
                ' The panel-to-form table is rebuilt from scratch because SetUsrCntrlToPnl uses
                ' Hashtable.Add, which raises on a key already present.
                mHshMyHomePgFrm.Clear()
                mHshMyHomePgFrm = Nothing
            End If
            mHshMyHomePgFrm = New Hashtable
            '----------------
            If Not mfrmListNetPosition Is Nothing Then
                ' Earlier instances are released before the slots are refilled, since
                ' SetUsrCntrlToPnl assigns its new forms to these same fields.
                mfrmListNetPosition.Close()
                mfrmListNetPosition = Nothing


            End If

            If Not mfrmListTrades Is Nothing Then
                mfrmListTrades.Dispose()
                mfrmListTrades = Nothing
            End If

            If Not mfrmListOrders Is Nothing Then
                mfrmListOrders.Dispose()
                mfrmListOrders = Nothing
            End If

            If Not mfrmUserStocks Is Nothing Then
                mfrmUserStocks.Dispose()
                mfrmUserStocks = Nothing
            End If

            If Not mfrmUserMarginDetail Is Nothing Then
                mfrmUserMarginDetail.Dispose()
                mfrmUserMarginDetail = Nothing
            End If

            '-----------
            Dim ln As Boolean
            ' ln records whether any of slots 0 to 3 was filled. If none was, pnl2 and Splitter1
            ' are hidden and pnl1 takes the whole form.
            ln = False

            ' Starting state: the right-hand area visible and filling, pnl1 docked left. The slot
            ' checks below adjust it.
            pnl2.Visible = True
            pnl2.Dock = System.Windows.Forms.DockStyle.Fill
            Splitter1.Visible = True
            pnl1.Dock = System.Windows.Forms.DockStyle.Left
            '----
            If Not marrBookForms(0) Is Nothing AndAlso Not marrBookForms(0).Trim = a.fn.퀈() Then
                pnlNet.Visible = True
                pnlNet.Dock = System.Windows.Forms.DockStyle.Fill
                SplitterPnl21.Visible = True
                ' Slot 0 starts as the filling panel. A later filled slot whose preceding panel is
                ' visible moves that panel to Top and takes Fill itself.
                SetUsrCntrlToPnl(marrBookForms(0), pnlNet)
                ln = True
            Else
                pnlNet.Visible = False
                SplitterPnl21.Visible = False
            End If

            If Not marrBookForms(1) Is Nothing AndAlso Not marrBookForms(1).Trim = a.fn.퀈() Then
                pnlTrd.Visible = True
                If pnlNet.Visible = True Then
                    pnlNet.Dock = System.Windows.Forms.DockStyle.Top
                    SplitterPnl21.Visible = True
                    ' The form in the panel now docked Top is disposed, removed from the table and
                    ' created again, so SetUsrCntrlToPnl sizes the new form to the panel's new
                    ' bounds. The removal has to come first because the table rejects duplicate
                    ' keys. Example: with slots 0 and 1 filled, the pnlNet form is created twice,
                    ' first under Fill and again after pnlNet moves to Top.
                    CType(mHshMyHomePgFrm.Item(pnlNet.Name), cmpForm).Dispose()
                    mHshMyHomePgFrm.Remove(pnlNet.Name)
                    SetUsrCntrlToPnl(marrBookForms(0), pnlNet)
                End If


                pnlTrd.Dock = System.Windows.Forms.DockStyle.Fill
                SetUsrCntrlToPnl(marrBookForms(1), pnlTrd)
                ln = True
            Else
                pnlTrd.Visible = False
                If pnlNet.Visible = False Then SplitterPnl21.Visible = False
            End If

            If Not marrBookForms(2) Is Nothing AndAlso Not marrBookForms(2).Trim = a.fn.퀈() Then
                pnlOrd.Visible = True
                If pnlTrd.Visible = True Then
                    Splitterpnl22.Visible = True
                    pnlTrd.Dock = System.Windows.Forms.DockStyle.Top
                    ' Same dispose-and-recreate step as for pnlNet, applied to pnlTrd once pnlOrd
                    ' takes Fill.
                    CType(mHshMyHomePgFrm.Item(pnlTrd.Name), cmpForm).Dispose()
                    mHshMyHomePgFrm.Remove(pnlTrd.Name)
                    SetUsrCntrlToPnl(marrBookForms(1), pnlTrd)
                End If

                pnlOrd.Dock = System.Windows.Forms.DockStyle.Fill


                SetUsrCntrlToPnl(marrBookForms(2), pnlOrd)
                ln = True

            Else
                pnlOrd.Visible = False
                If pnlTrd.Visible = False Then SplitterPnl21.Visible = False
                Splitterpnl22.Visible = False
            End If

            If Not marrBookForms(3) Is Nothing AndAlso Not marrBookForms(3).Trim = a.fn.퀈() Then
                pnlDP.Visible = True
                If pnlOrd.Visible = True Then
                    pnlOrd.Dock = System.Windows.Forms.DockStyle.Top
                    SplitterPnl23.Visible = True
                    ' Same step again for pnlOrd once pnlDP takes Fill.
                    CType(mHshMyHomePgFrm.Item(pnlOrd.Name), cmpForm).Dispose()
                    mHshMyHomePgFrm.Remove(pnlOrd.Name)
                    SetUsrCntrlToPnl(marrBookForms(2), pnlOrd)
                End If

                pnlDP.Dock = System.Windows.Forms.DockStyle.Fill
                ln = True


                SetUsrCntrlToPnl(marrBookForms(3), pnlDP)
            Else
                pnlDP.Visible = False
                SplitterPnl23.Visible = False
            End If
            If ln = False Then
                Splitter1.Visible = False
                pnl2.Visible = False
                pnl1.Dock = System.Windows.Forms.DockStyle.Fill
            End If

            ' Slot 4 splits the left side: pnlMW docks Top and pnlMargin fills below it, with
            ' SplitterPnl1 between them. When the slot is blank, pnlMW fills pnl1 alone.
            If Not marrBookForms(4) Is Nothing AndAlso Not marrBookForms(4).Trim = a.fn.퀈() Then
                pnlMW.Dock = System.Windows.Forms.DockStyle.Top
                pnlMargin.Visible = True
                pnlMargin.Dock = System.Windows.Forms.DockStyle.Fill
                SplitterPnl1.Visible = True
                SetUsrCntrlToPnl(marrBookForms(4), pnlMargin)
            Else
                pnlMargin.Visible = False
                SplitterPnl1.Visible = False
                pnlMW.Dock = System.Windows.Forms.DockStyle.Fill
            End If

            If Not modGlobal.FormsCollection Is Nothing Then
                modGlobal.FormsCollection.Clear()
                modGlobal.FormsCollection = Nothing
            End If

            '-----------
            modGlobal.FormsCollection = New Hashtable
            modGlobal.FormsCollection.Clear()
            ' The watch form survives a layout rebuild, so it is put back into the new collection
            ' under the same key OpenMarketWatch uses.
            If Not mfrmMultiLegMW_1 Is Nothing Then modGlobal.FormsCollection.Add(a.fn.큸퀝(), mfrmMultiLegMW_1)

            If Not mfrmListNetPosition Is Nothing Then

                ' Each hosted book becomes a borderless, maximized child of its panel with its own
                ' filter and back-office controls hidden. RefreshBooks sets their filters from
                ' this screen's combos, txtSymbol and ctlBackOffice instead.
                mfrmListNetPosition.Location = New Point(0, 0)
                mfrmListNetPosition.WindowState = FormWindowState.Maximized
                mfrmListNetPosition.FormBorderStyle = FormBorderStyle.None
                mfrmListNetPosition.AutoScroll = True
                mfrmListNetPosition.SetMultiFrmOnwer = Me
                mfrmListNetPosition.ctlBackOffice.Visible = False
                mfrmListNetPosition.pnl1.Visible = False
                mfrmListNetPosition.KeyPreview = True
                ' KeyPreview plus this handler send the book's key presses through
                ' frmMasters_KeyDown to the MDI key mapping, so shortcuts still work while focus
                ' is inside an embedded book.
                AddHandler mfrmListNetPosition.KeyDown, AddressOf frmMasters_KeyDown
                ' Shown after SetUsrCntrlToPnl has reparented its window, so it draws inside its
                ' panel.
                mfrmListNetPosition.Show()
                ' Registering here lets the shared key-map methods, which look forms up in
                ' modGlobal.FormsCollection by key, reach this instance.
                modGlobal.FormsCollection.Add(a.fn.큰퀥(), mfrmListNetPosition)
                mfrmListNetPosition.dockmanger.HideAllContents()

            End If

            If Not mfrmListTrades Is Nothing Then

                mfrmListTrades.Location = New Point(0, 0)
                mfrmListTrades.WindowState = FormWindowState.Maximized
                mfrmListTrades.AutoScroll = True
                mfrmListTrades.SetMultiFrmOnwer = Me
                mfrmListTrades.FormBorderStyle = FormBorderStyle.None
                mfrmListTrades.ctlBackOffice.Visible = False
                mfrmListTrades.pnl1.Visible = False
                mfrmListTrades.KeyPreview = True
                AddHandler mfrmListTrades.KeyDown, AddressOf frmMasters_KeyDown
                mfrmListTrades.Show()
                modGlobal.FormsCollection.Add(a.fn.큲큋(), mfrmListTrades)
                mfrmListTrades.dockmanger.HideAllContents()
            End If


            If Not mfrmListOrders Is Nothing Then

                mfrmListOrders.AutoScroll = True
                mfrmListOrders.Location = New Point(0, 0)
                mfrmListOrders.WindowState = FormWindowState.Maximized
                mfrmListOrders.FormBorderStyle = FormBorderStyle.None
                mfrmListOrders.SetMultiFrmOnwer = Me
                mfrmListOrders.pnlFind.Visible = False
                mfrmListOrders.CmpButton1.Visible = False
                mfrmListOrders.KeyPreview = True
                AddHandler mfrmListOrders.KeyDown, AddressOf frmMasters_KeyDown
                mfrmListOrders.Show()
                mfrmListOrders.showCombinedBook(False)
                modGlobal.FormsCollection.Add(a.fn.큰퀨(), mfrmListOrders)
                mfrmListOrders.dockmanger.HideAllContents()
            End If


            If Not mfrmUserStocks Is Nothing Then

                mfrmUserStocks.Location = New Point(0, 0)

                mfrmUserStocks.FormBorderStyle = FormBorderStyle.None
                mfrmUserStocks.SetMultiFrmOnwer = Me
                mfrmUserStocks.txtBackOfficeId.Visible = False
                mfrmUserStocks.Label1.Visible = False
                mfrmUserStocks.pnl1.Visible = False
                mfrmUserStocks.pnl2.Visible = False



                mfrmUserStocks.WindowState = FormWindowState.Maximized
                mfrmUserStocks.AutoScroll = True
                mfrmUserStocks.KeyPreview = True
                AddHandler mfrmUserStocks.KeyDown, AddressOf frmMasters_KeyDown
                mfrmUserStocks.Show()
                modGlobal.FormsCollection.Add(a.fn.퀰퀱(), mfrmUserStocks)
                mfrmUserStocks.dockmanger.HideAllContents()
            End If

            If Not mfrmUserMarginDetail Is Nothing Then
                mfrmUserMarginDetail.Location = New Point(0, 0)
                mfrmUserMarginDetail.FormBorderStyle = FormBorderStyle.None
                mfrmUserMarginDetail.SetMultiFrmOnwer = Me
                mfrmUserMarginDetail.WindowState = FormWindowState.Maximized
                mfrmUserMarginDetail.pnlDepositDetails.Height = 100
                mfrmUserMarginDetail.AutoScroll = True
                mfrmUserMarginDetail.pnlSearch.Visible = False
                mfrmUserMarginDetail.KeyPreview = True
                AddHandler mfrmUserMarginDetail.KeyDown, AddressOf frmMasters_KeyDown
                mfrmUserMarginDetail.Show()
                modGlobal.FormsCollection.Add(a.fn.큸큘(), mfrmUserMarginDetail)
                mfrmUserMarginDetail.dockmanger.HideAllContents()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the book form named by pstrform, compared in upper case against five fixed names. It
    ''' reparents the form's window into pobjpnl, sizes it to the panel and records it in
    ''' mHshMyHomePgFrm under the panel's name. A name matching no case creates nothing and adds no
    ''' entry. The matching field is overwritten with the new form, so callers release the old
    ''' instance first.
    ''' </summary>
    Private Sub SetUsrCntrlToPnl(ByVal pstrform As String, ByVal pobjpnl As cmpPanel)
        'Open books.
        Dim lstrForm As String = UCase(pstrform)
        Select Case lstrForm
            Case a.fn.큸퀕()
                mfrmListNetPosition = New frmListNetPosition
                mfrmListNetPosition.Location = New Point(0, 0)
                ' Reading Handle gives the form a window even before it is shown, so it can be
                ' moved into the panel before the Show calls in LoadPnlSelectedFrmFromFile2.
                SetParent(mfrmListNetPosition.Handle, pobjpnl.Handle)
                mfrmListNetPosition.Size = New Size(pobjpnl.Width, pobjpnl.Height)
                ' Keyed by panel name so the panel Resize handlers can find the form;
                ' Hashtable.Add raises if the panel already has an entry.
                mHshMyHomePgFrm.Add(pobjpnl.Name, mfrmListNetPosition)
            Case a.fn.큸퀡()
                mfrmListTrades = New frmListTrades
                mfrmListTrades.Location = New Point(0, 0)
                SetParent(mfrmListTrades.Handle, pobjpnl.Handle)
                mfrmListTrades.Size = New Size(pobjpnl.Width, pobjpnl.Height)
                mHshMyHomePgFrm.Add(pobjpnl.Name, mfrmListTrades)
            Case a.fn.큸퀴()
                mfrmListOrders = New frmListOrders
                mfrmListOrders.Location = New Point(0, 0)
                SetParent(mfrmListOrders.Handle, pobjpnl.Handle)
                mfrmListOrders.Size = New Size(pobjpnl.Width, pobjpnl.Height)
                mHshMyHomePgFrm.Add(pobjpnl.Name, mfrmListOrders)
            Case a.fn.큸큛()
                mfrmUserStocks = New frmUserStocks
                mfrmUserStocks.Location = New Point(0, 0)

                SetParent(mfrmUserStocks.Handle, pobjpnl.Handle)
                mfrmUserStocks.Size = New Size(pobjpnl.Width, pobjpnl.Height)
                mHshMyHomePgFrm.Add(pobjpnl.Name, mfrmUserStocks)
            Case a.fn.큸퀜()
                mfrmUserMarginDetail = New frmUserMarginDetail
                mfrmUserMarginDetail.Location = New Point(0, 0)
                SetParent(mfrmUserMarginDetail.Handle, pobjpnl.Handle)
                mfrmUserMarginDetail.Size = New Size(pobjpnl.Width, pobjpnl.Height)
                mHshMyHomePgFrm.Add(pobjpnl.Name, mfrmUserMarginDetail)
        End Select

    End Sub

#End Region



#Region "Market Watch Combo and Click"

    ''' <summary>
    ''' Refills the watch combo from modGlobal.DefaultMarketWatchInfo. Any open watch is closed
    ''' first, which also resets mintMWID to 0 when that watch is found. Errors are swallowed.
    ''' </summary>
    Public Sub FillMarketWatchCombo()
        Dim marketCount As Integer
        Try
            cmbMarketWatch.Items.Clear()


            If mintMWID <> 0 Then
                CloseMarketWatch(mintMWID)
            End If

            For Each objMw As ZALRORO.LocalMarketWatch.MarketWatch In modGlobal.DefaultMarketWatchInfo

                marketCount = marketCount + 1

                ' marketCount counts every entry, not only type 1, so only the first
                ' TotalMarketWatches entries are considered. Example: a limit of 3 with types 1,
                ' 2, 1, 1 adds the first and third; the fourth is past the limit.
                If marketCount <= modGlobal.TotalMarketWatches Then
                    If CDbl(objMw.Type) = 1 Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(objMw.Id), objMw.Name))
                    End If
                End If

            Next

            If cmbMarketWatch.Items.Count > 0 Then
                ' The a.fn.퀈() value is inserted at index 0 and selected, and the change handler
                ' ignores index 0, so filling the combo opens no watch. With no type-1 entries the
                ' combo stays empty, without this item.
                cmbMarketWatch.Items.Insert(0, a.fn.퀈())
                cmbMarketWatch.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try
    End Sub

    'to open market watch .....
    Private Sub cmbMarketWatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged
        ' Ignores index 0, no selection, and a pick of the watch already open. Otherwise it closes
        ' the current watch before opening the chosen one, so this screen hosts one watch at a
        ' time.
        If cmbMarketWatch.SelectedIndex <= 0 Then Exit Sub
        If mintMWID = DirectCast(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId Then
            Exit Sub
        End If
        If Not mintMWID = 0 Then
            CloseMarketWatch(mintMWID)
        End If
        OpenMarketWatch(CInt(DirectCast(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId), cmbMarketWatch.Text)
    End Sub

#End Region

    ''' <summary>
    ''' Finds the watch with the given id in modGlobal.MarketWatchColln, lets it shut itself down,
    ''' removes it, and clears this screen's watch id and form reference. Exit For right after
    ''' RemoveAt stops the loop before it indexes the shortened list. Errors are logged.
    ''' </summary>
    Public Sub CloseMarketWatch(ByVal pintMWId As Integer)
        Try
            Dim count As Integer = 0
            For i As Integer = 0 To modGlobal.MarketWatchColln.Count - 1
                If modGlobal.MarketWatchColln.Item(i) IsNot Nothing Then
                    If modGlobal.MarketWatchColln.Item(i).MarketWatchId = pintMWId Then
                        modGlobal.MarketWatchColln.Item(i).ClosingMarketWatch()
                        mintMWID = 0
                        mfrmMultiLegMW_1 = Nothing
                        modGlobal.MarketWatchColln.RemoveAt(i)
                        Exit For
                    Else
                        count = count + 1
                    End If
                End If
                ' The scan stops once it has passed as many non-matching entries as
                ' TotalOpenMarketWatches. Example: with the total at 2 and entries with ids 3, 7
                ' and 9, closing 9 stops after 7 and never reaches it.
                If count = modGlobal.TotalOpenMarketWatches Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog(a.fn.큸큹() & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hosts a new watch form in pnlMW. Any existing instance with the same id is first shut down
    ''' and removed from modGlobal.MarketWatchColln, and the open-count limit is checked. The form
    ''' is then created, reparented, maximized, loaded and registered in modGlobal.FormsCollection.
    ''' Errors are swallowed, so a failure leaves mintMWID as it was set at that point.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String)
        ' ln starts True and is only ever set to True, so the opening steps run whether or not an
        ' old instance was found.
        Dim ln As Boolean = True
        Try
            Dim count As Integer = 0

            For i As Integer = 0 To modGlobal.MarketWatchColln.Count - 1
                If modGlobal.MarketWatchColln.Item(i) IsNot Nothing Then
                    If Not modGlobal.MarketWatchColln.Item(i).IsDisposed Then
                        If modGlobal.MarketWatchColln.Item(i).MarketWatchId = pintNewMarketwatchId Then
                            modGlobal.MarketWatchColln.Item(i).ClosingMarketWatch()
                            ln = True
                            modGlobal.MarketWatchColln.RemoveAt(i)
                            Exit For
                        End If
                    End If
                    count = count + 1
                End If
                If count = modGlobal.TotalOpenMarketWatches Then
                    Exit For
                End If
            Next
            If ln = True Then
                ' When the limit is reached, a message built around NwMarketWatchNo is shown and
                ' no watch opens. The loop above may already have removed an old instance.
                If chkForMarketWatchRestriction() = True Then Call MyMessage.Show(a.fn.퀰퀗() & CStr(modGlobal.NwMarketWatchNo) & a.fn.큸퀒(), gstrMyTitle, Text, CustomDialogIcons.Information) : Exit Sub
                mfrmMultiLegMW_1 = New frmMultiLegMW_1
                mfrmMultiLegMW_1.MarketWatchId = pintNewMarketwatchId
                mfrmMultiLegMW_1.Text = pstrNewMarketName
                ' Reparented into pnlMW before it is sized, shown and loaded; pnlMW_Resize keeps
                ' it fitted afterwards.
                SetParent(mfrmMultiLegMW_1.Handle, pnlMW.Handle)
                AddHandler mfrmMultiLegMW_1.KeyDown, AddressOf frmMasters_KeyDown
                mfrmMultiLegMW_1.Size = New Size(Me.pnlMW.Width, Me.pnlMW.Height)
                mfrmMultiLegMW_1.Location = New Point(0, 0)
                mfrmMultiLegMW_1.WindowState = FormWindowState.Maximized
                mfrmMultiLegMW_1.MaximizeBox = False
                mfrmMultiLegMW_1.SetMultiFrmOnwer = Me
                mfrmMultiLegMW_1.AutoScroll = True
                ' Set before Show and LoadMultiLegMW, so the combo handler treats this id as open
                ' even if loading then fails.
                mintMWID = pintNewMarketwatchId
                mfrmMultiLegMW_1.FormBorderStyle = FormBorderStyle.None
                mfrmMultiLegMW_1.Show()
                mfrmMultiLegMW_1.LoadMultiLegMW(pintNewMarketwatchId)
                mfrmMultiLegMW_1.RefreshColorSettings()

                ' One watch form is kept under this key; an older entry is removed first because
                ' Hashtable.Add rejects duplicates.
                If modGlobal.FormsCollection.ContainsKey(a.fn.큸퀝()) Then
                    modGlobal.FormsCollection.Remove(a.fn.큸퀝())
                End If
                modGlobal.FormsCollection.Add(a.fn.큸퀝(), mfrmMultiLegMW_1)
                ' Raised on each successful open; CloseMarketWatch uses this total as its scan
                ' bound.
                modGlobal.TotalOpenMarketWatches = CShort(modGlobal.TotalOpenMarketWatches + 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the open-watch limit has been reached. A NwMarketWatchNo of 0 or less
    ''' means no limit. Example: with a limit of 3, three open forms return True and two return
    ''' False.
    ''' </summary>
    Private Function chkForMarketWatchRestriction() As Boolean
        Dim intNoOFOpendWatches As Integer = 0
        intNoOFOpendWatches = ForOpenedMarketWatches()

        If Not modGlobal.NwMarketWatchNo > 0 Then Return False
        If intNoOFOpendWatches < modGlobal.NwMarketWatchNo Then Return False

        Return True

    End Function
    ''' <summary>
    ''' Counts the forms in modGlobal.MarketWatchColln that are neither Nothing nor disposed. On an
    ''' error it logs and returns the count reached so far.
    ''' </summary>
    Private Shared Function ForOpenedMarketWatches() As Integer
        Dim count As Integer = 0
        Try
            For i As Integer = 0 To modGlobal.MarketWatchColln.Count - 1
                If modGlobal.MarketWatchColln.Item(i) IsNot Nothing Then
                    If Not modGlobal.MarketWatchColln.Item(i).IsDisposed Then
                        count = count + 1
                    End If
                End If
            Next
            Return count
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀰퀖() & ex.Message)
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Forgets the hosted watch id without closing its form, then selects index 0, which the change
    ''' handler ignores. Clearing mintMWID first means a later pick of that same watch is not
    ''' skipped as already open.
    ''' </summary>
    Public Sub ResetMWComboSelInd()
        Try
            mintMWID = 0
            cmbMarketWatch.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

#Region "Opening forms from key mapping"

    ''' <summary>
    ''' Reloads the orders book registered under pstrFrmName. With MarketSelection 1 it filters on
    ''' pstrCMSymbol; otherwise it takes modGlobal.FNOSymbol and FNOInstrumentName. It returns
    ''' quietly when no form is registered under that name; a form of another type makes CType
    ''' raise, which is logged.
    ''' </summary>
    Public Shared Sub OpenOrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim mfrmlstOrders As frmListOrders
        Try

            'MARGIN_CHG
            If modGlobal.FormsCollection.Item(pstrFrmName) Is Nothing Then
                Return
            End If
            mfrmlstOrders = CType(modGlobal.FormsCollection.Item(pstrFrmName), frmListOrders)

            mfrmlstOrders.RefreshControls()
            If modGlobal.MarketSelection = 1 Then
                mfrmlstOrders.SetSymbol = pstrCMSymbol
                mfrmlstOrders.SetSymbol = pstrCMSymbol
            Else
                mfrmlstOrders.SetSymbol = modGlobal.FNOSymbol
                mfrmlstOrders.SetInstrumentName = modGlobal.FNOInstrumentName
            End If
            mfrmlstOrders.ListOrder(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
            mfrmlstOrders.Activate()
        Catch ex As Exception
            Logger.WriteLog(a.fn.큸퀠() & ex.Message.ToString)
        Finally

            mfrmlstOrders = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as OpenOrd for the trades book, ending with FindTrade and Activate.
    ''' </summary>
    Public Shared Sub OpenTrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim mfrmlstTrades As frmListTrades
        Try

            'MARGIN_CHG
            If modGlobal.FormsCollection.Item(pstrFrmName) Is Nothing Then
                Return
            End If
            mfrmlstTrades = CType(modGlobal.FormsCollection.Item(pstrFrmName), frmListTrades)

            mfrmlstTrades.RefreshControls()
            If modGlobal.MarketSelection = 1 Then
                mfrmlstTrades.SetSymbol = pstrCMSymbol
                mfrmlstTrades.SetSymbol = pstrCMSymbol
            Else
                mfrmlstTrades.SetSymbol = modGlobal.FNOSymbol
                mfrmlstTrades.SetInstrumentName = modGlobal.FNOInstrumentName
            End If
            mfrmlstTrades.FindTrade(True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
            mfrmlstTrades.Activate()
        Catch ex As Exception
            Logger.WriteLog(a.fn.큸큐() & ex.Message.ToString)
        Finally

            mfrmlstTrades = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as OpenOrd for the net position book. The local variable shares the field's
    ''' name, and this Shared method uses only the instance found in the collection.
    ''' </summary>
    Public Shared Sub OpenNet(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim mfrmListNetPosition As frmListNetPosition
        Try

            'MARGIN_CHG
            If modGlobal.FormsCollection.Item(pstrFrmName) Is Nothing Then
                Return
            End If
            mfrmListNetPosition = CType(modGlobal.FormsCollection.Item(pstrFrmName), frmListNetPosition)

            mfrmListNetPosition.RefreshControls()
            If modGlobal.MarketSelection = 1 Then
                mfrmListNetPosition.SetSymbol = pstrCMSymbol
                mfrmListNetPosition.SetSymbol = pstrCMSymbol
            Else
                mfrmListNetPosition.SetSymbol = modGlobal.FNOSymbol
                mfrmListNetPosition.SetInstrumentName = modGlobal.FNOInstrumentName
            End If
            mfrmListNetPosition.ListNetPositions(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())

            mfrmListNetPosition.Activate()

        Catch ex As Exception
            Logger.WriteLog(a.fn.큸퀤() & ex.Message.ToString)
        Finally
            mfrmListNetPosition = Nothing
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' After pnlNet resizes, refits the form found in mHshMyHomePgFrm under the key from a.fn.큸큎().
    ''' It does nothing when the table or the entry is missing. Setting Maximized on an already
    ''' maximized form does not re-measure it, so the Normal step makes it take the panel's new
    ''' size. The form is hidden meanwhile.
    ''' </summary>
    Private Sub pnlNet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlNet.Resize
        Try
            If mHshMyHomePgFrm Is Nothing Then Return
            Dim lfrmMyHomePage As Form = CType(mHshMyHomePgFrm.Item(a.fn.큸큎()), cmpForm)
            If lfrmMyHomePage Is Nothing Then Exit Sub
            lfrmMyHomePage.Location = New Point(0, 0)
            lfrmMyHomePage.Visible = False
            lfrmMyHomePage.WindowState = FormWindowState.Normal 'necessary to set this property 
            'to set size as windowstate is maximized
            lfrmMyHomePage.WindowState = FormWindowState.Maximized
            lfrmMyHomePage.Visible = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refits the hosted watch form after pnlMW resizes, with the same hide, Normal, Maximized,
    ''' show sequence as the book panels.
    ''' </summary>
    Private Sub pnlMW_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW.Resize
        Try
            If IsNothing(mfrmMultiLegMW_1) Then Return
            mfrmMultiLegMW_1.Visible = False
            mfrmMultiLegMW_1.WindowState = FormWindowState.Normal
            mfrmMultiLegMW_1.WindowState = FormWindowState.Maximized
            mfrmMultiLegMW_1.Visible = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same refit as pnlNet_Resize, for the form stored under the a.fn.큸퀹() key, run when pnlOrd
    ''' resizes.
    ''' </summary>
    Private Sub pnlOrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlOrd.Resize
        Try
            If mHshMyHomePgFrm Is Nothing Then Return
            Dim lfrmMyHomePage As Form = CType(mHshMyHomePgFrm.Item(a.fn.큸퀹()), cmpForm)
            If lfrmMyHomePage Is Nothing Then Exit Sub
            lfrmMyHomePage.Location = New Point(0, 0)
            lfrmMyHomePage.Visible = False
            lfrmMyHomePage.WindowState = FormWindowState.Normal 'necessary to set this property 
            'to set size as windowstate is maximized
            lfrmMyHomePage.WindowState = FormWindowState.Maximized
            lfrmMyHomePage.Visible = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same refit, for the form under the a.fn.큸퀍() key, run when pnlTrd resizes.
    ''' </summary>
    Private Sub pnlTrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTrd.Resize
        Try
            If mHshMyHomePgFrm Is Nothing Then Return
            Dim lfrmMyHomePage As Form = CType(mHshMyHomePgFrm.Item(a.fn.큸퀍()), cmpForm)
            If lfrmMyHomePage Is Nothing Then Exit Sub
            lfrmMyHomePage.Location = New Point(0, 0)
            lfrmMyHomePage.Visible = False
            lfrmMyHomePage.WindowState = FormWindowState.Normal 'necessary to set this property 
            'to set size as windowstate is maximized
            lfrmMyHomePage.WindowState = FormWindowState.Maximized
            lfrmMyHomePage.Visible = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same refit, for the form under the a.fn.큸큠() key, run when pnlMargin resizes.
    ''' </summary>
    Private Sub pnlMargin_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMargin.Resize
        Try
            If mHshMyHomePgFrm Is Nothing Then Return
            Dim lfrmMyHomePage As Form = CType(mHshMyHomePgFrm.Item(a.fn.큸큠()), cmpForm)
            If lfrmMyHomePage Is Nothing Then Exit Sub
            lfrmMyHomePage.Location = New Point(0, 0)
            lfrmMyHomePage.Visible = False
            lfrmMyHomePage.WindowState = FormWindowState.Normal 'necessary to set this property 
            'to set size as windowstate is maximized
            lfrmMyHomePage.WindowState = FormWindowState.Maximized
            lfrmMyHomePage.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same refit, for the form under the a.fn.큸퀟() key, run when pnlDP resizes.
    ''' </summary>
    Private Sub pnlDP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDP.Resize
        Try
            If mHshMyHomePgFrm Is Nothing Then Return
            Dim lfrmMyHomePage As Form = CType(mHshMyHomePgFrm.Item(a.fn.큸퀟()), cmpForm)
            If lfrmMyHomePage Is Nothing Then Exit Sub
            lfrmMyHomePage.Location = New Point(0, 0)
            lfrmMyHomePage.Visible = False
            lfrmMyHomePage.WindowState = FormWindowState.Normal 'necessary to set this property 
            'to set size as windowstate is maximized
            lfrmMyHomePage.WindowState = FormWindowState.Maximized
            lfrmMyHomePage.Visible = True

        Catch ex As Exception
        End Try
    End Sub

#Region "Call Menu click of the frmMDI"

    ''' <summary>
    ''' Handles this form's KeyUp and, through AddHandler, the KeyDown of each embedded book and
    ''' watch form. A key first goes to the MDI key mapping with the sender as the active form. Only
    ''' when that reports it unhandled is it passed to the MDI's own key handler.
    ''' </summary>
    Private Sub frmMasters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        'when form masters key map for keys are provided and the forms which are opend are
        'getting closed from that mapped key and that is mapped to master screen's key, it is opening 
        'Marketwatch screen.
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW_1) Then Exit Sub
        If Not (modGlobal.MainMDI.CallKeyMappedFunction(e, CType(sender, cmpForm))) Then modGlobal.MainMDI.frmMDI_KeyDown(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshBooks()
    End Sub

    ''' <summary>
    ''' Passes a menu click to the MDI key mapping with the active form, but only while this screen
    ''' has an MDI parent; otherwise it does nothing.
    ''' </summary>
    Public Sub MenuOnClick(ByRef e As EventArgs, ByRef pobjActiveFrm As cmpForm)
        If Not Me.MdiParent Is Nothing Then
            modGlobal.MainMDI.CallKeyMappedFunction(e, pobjActiveFrm)
        End If

    End Sub

#End Region

#Region "common method for exchange marketid bckofficeid loginid"
    ''' <summary>
    ''' Reloads each hosted book with this screen's filters: exchange and market ids from the two
    ''' combos, the sub-user account from ctlBackOffice, and the symbol from txtSymbol.
    ''' </summary>
    Private Sub RefreshBooks()
        ' With no sub-user login selected, nothing is reloaded; a message is shown and focus moves
        ' to ctlBackOffice.
        If ctlBackOffice.SubUserLoginId = a.fn.퀈() Then

            MyMessage.Show(a.fn.큸퀛(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ctlBackOffice.Focus()

        Else
            Try
                ' The cursor is reset after the Try, so it returns to normal even when a book
                ' fails. The failure is logged, and the books after it are not refreshed.
                Cursor = Cursors.WaitCursor
                If Not mfrmListNetPosition Is Nothing Then
                    mfrmListNetPosition.RefreshControls()
                    mfrmListNetPosition.ctlFilter.SelectedExchangeId = modGlobal.ExchangeDetails.GetExchangeId(cmbExchanges.Text)
                    mfrmListNetPosition.ctlFilter.SelectedMarketId = modGlobal.ExchangeDetails.GetMarketId(cmbMarket.Text)
                    mfrmListNetPosition.ctlFilter.SelectedAccount = ctlBackOffice.SubUserLoginId
                    mfrmListNetPosition.ctlFilter.SelectedSymbol = txtSymbol.Text
                    mfrmListNetPosition.ListNetPositions(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
                End If

                If Not mfrmListTrades Is Nothing Then
                    mfrmListTrades.RefreshControls()
                    mfrmListTrades.ctlFilter.SelectedExchangeId = modGlobal.ExchangeDetails.GetExchangeId(cmbExchanges.Text)
                    mfrmListTrades.ctlFilter.SelectedMarketId = modGlobal.ExchangeDetails.GetMarketId(cmbMarket.Text)
                    mfrmListTrades.ctlFilter.SelectedAccount = ctlBackOffice.SubUserLoginId
                    mfrmListTrades.ctlFilter.SelectedSymbol = txtSymbol.Text
                    mfrmListTrades.FindTrade(True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
                End If

                If Not mfrmListOrders Is Nothing Then
                    mfrmListOrders.RefreshControls()
                    mfrmListOrders.ctlFilter.SelectedExchangeId = modGlobal.ExchangeDetails.GetExchangeId(cmbExchanges.Text)
                    mfrmListOrders.ctlFilter.SelectedMarketId = modGlobal.ExchangeDetails.GetMarketId(cmbMarket.Text)
                    mfrmListOrders.ctlFilter.SelectedAccount = ctlBackOffice.SubUserLoginId
                    mfrmListOrders.ctlFilter.SelectedSymbol = txtSymbol.Text
                    mfrmListOrders.ListOrder(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
                End If

                If Not mfrmUserStocks Is Nothing Then
                    ' The stocks and margin books take the back-office id and login id directly
                    ' rather than through a filter control.
                    mfrmUserStocks.txtBackOfficeId.SetTxtBackOfficeId = ctlBackOffice.SubUserBackOfficeId
                    mfrmUserStocks.OpenDP(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                End If

                If Not mfrmUserMarginDetail Is Nothing Then
                    mfrmUserMarginDetail.OpenMargin(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                    mfrmUserMarginDetail.ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.SubUserBackOfficeId
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.큸퀗() & ex.Message.ToString)
            End Try
            Cursor = Cursors.Default
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Runs a method named by a key mapping on a registered form. The form under pstrKey in
    ''' modGlobal.FormsCollection is shown, then InvokeMember calls pstrFuncName on it with
    ''' ppramValues. A key with no form leaves Nothing, and calling Show on it raises. The rethrown
    ''' exceptions carry only the message text.
    ''' </summary>
    Public Shared Sub CallMethodFromKeyMap(ByVal pobjFrm As IBaseForm, ByVal pstrKey As String, ByVal pType As Type, ByVal pstrFuncName As String, ByVal pintBindingsFlg As Integer, ByVal ppramValues() As Object)
        Try
            CType(modGlobal.FormsCollection.Item(pstrKey), cmpForm).Show()
            ' pintBindingsFlg is cast straight to BindingFlags. For InvokeMember to call a method,
            ' the value has to include InvokeMethod along with the lookup flags.
            CType(modGlobal.FormsCollection.Item(pstrKey), cmpForm).GetType.InvokeMember(pstrFuncName, CType(pintBindingsFlg, System.Reflection.BindingFlags), Nothing, CType(modGlobal.FormsCollection.Item(pstrKey), cmpForm), ppramValues)
        Catch mi As MissingMethodException
            'here we are catching but rethrowing because we are asking users for 
            'reporting bugs.
            'If they are not reinstalling thier application properly 
            'this error will come
            'better we show it to them so that what to do can be asked 
            'from us 
            Throw New MissingMethodException(mi.Message.ToString)
        Catch ex As Exception

            'here we are catching but rethrowing because we are asking users for 
            'reporting bugs.
            'If they are not reinstalling thier application properly 
            'this error will come
            'better we show it to them so that what to do can be asked 
            'from us 
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub

#Region "Get refresh data"
    ''' <summary>
    ''' Pushes an update to the hosted book chosen by the trimmed, upper-cased pstrBookType. The
    ''' first key refreshes orders with the order details. The second refreshes orders and trades,
    ''' and reloads net positions unless modGlobal.IsSFCloseClicked or AutoLogOffStatus is set. The
    ''' third hands the record and data to the net position book's AutoRefreshNetBook. Unmatched
    ''' types and books not hosted are ignored, and errors are logged with the book type.
    ''' </summary>
    Public Sub GetRefreshData(ByVal pstrBookType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrMkt As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrdata As String = "")

        Try
            Select Case pstrBookType.Trim.ToUpper
                Case a.fn.큸큂()
                    If Not mfrmListOrders Is Nothing Then
                        mfrmListOrders.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, a.fn.퀈(), pstrOrdTrnsCd, pobjRecordHelper)
                    End If
                Case a.fn.퀘쿻()
                    If Not mfrmListOrders Is Nothing Then
                        mfrmListOrders.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, a.fn.퀈(), pstrOrdTrnsCd, pobjRecordHelper)
                    End If
                    If Not mfrmListTrades Is Nothing Then
                        mfrmListTrades.FindTrades(False, True, pstrTrdNum, pstrUsid, pstrExch, pstrToken, pstrOrdNum, pobjRecordHelper)
                    End If
                    If (Not modGlobal.IsSFCloseClicked) AndAlso (Not modGlobal.AutoLogOffStatus) Then
                        If Not mfrmListNetPosition Is Nothing Then
                            mfrmListNetPosition.ListNetPositions(False, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
                        End If
                    End If
                Case a.fn.퀘퀥()
                    If Not mfrmListNetPosition Is Nothing Then
                        mfrmListNetPosition.AutoRefreshNetBook(pstrUsid, pstrExch, pstrToken, pobjRecordHelper, pstrdata)
                    End If
            End Select

        Catch ex As Exception
            Logger.WriteLog(a.fn.큸퀧() & pstrBookType & a.fn.큸큖() & ex.Message.ToString)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reloads one hosted book chosen by pstrBookType. It uses the same first three keys as
    ''' GetRefreshData plus keys for stocks and margin, which reload with the account from
    ''' ctlBackOffice. Errors are swallowed.
    ''' </summary>
    Public Sub ActivateChildForm(ByVal pstrBookType As String)
        Try
            Select Case pstrBookType.Trim.ToUpper
                Case a.fn.큸큂()
                    If Not mfrmListOrders Is Nothing Then
                        mfrmListOrders.ListOrder(False, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
                    End If
                Case a.fn.퀘쿻()
                    If Not mfrmListTrades Is Nothing Then
                        mfrmListTrades.FindTrade(False, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing)
                    End If
                Case a.fn.퀘퀥()
                    If Not mfrmListNetPosition Is Nothing Then
                        mfrmListNetPosition.ListNetPositions(False, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
                    End If
                Case a.fn.퀂큝()
                    If Not mfrmUserStocks Is Nothing Then
                        mfrmUserStocks.OpenDP(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                    End If
                Case a.fn.큸퀁()
                    If Not mfrmUserMarginDetail Is Nothing Then
                        mfrmUserMarginDetail.OpenMargin(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Hands order editing to the hosted orders book; it does nothing when no orders book is in the
    ''' layout, as does SetFocus below.
    ''' </summary>
    Public Sub EditOrder()
        If Not mfrmListOrders Is Nothing Then mfrmListOrders.EditOrder(True)
    End Sub

    Public Sub SetFocus()
        If Not mfrmListOrders Is Nothing Then mfrmListOrders.SetFocus(True)
    End Sub

    ''' <summary>
    ''' Forwards pstrMessage to the hosted net position book's UpdateMTM; errors are swallowed, so
    ''' the caller never sees them.
    ''' </summary>
    Public Sub RefreshMTMInNetPostion(ByVal pstrMessage As String)
        Try
            If Not mfrmListNetPosition Is Nothing Then mfrmListNetPosition.UpdateMTM(pstrMessage)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the configuration dialog with the five current slots. On Yes the layout is rebuilt by
    ''' rereading the sequence file, so the dialog's choices take effect only through what that file
    ''' then holds. Panel sizes are not reread here.
    ''' </summary>
    Private Sub btnConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        Dim lfrm As New frmMstrScreenConfig
        lfrm.Pnl1Form = marrBookForms(0)
        lfrm.Pnl2Form = marrBookForms(1)
        lfrm.Pnl3Form = marrBookForms(2)
        lfrm.Pnl4Form = marrBookForms(3)
        lfrm.Pnl5Form = marrBookForms(4)
        If lfrm.ShowDialog = Windows.Forms.DialogResult.Yes Then
            LoadPnlSelectedFrmFromFile2()
        End If
    End Sub

    ''' <summary>
    ''' Reloads txtSymbol's choices for the exchange and market now selected, unlike the load, which
    ''' uses exchange 0 and the equity market. Lookup or query errors are swallowed, leaving the
    ''' previous choices in place.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Try
            Dim lintexchid, lintMktid As Integer
            lintexchid = CInt(modGlobal.ExchangeDetails.GetExchangeId(cmbExchanges.Text))
            lintMktid = CInt(modGlobal.ExchangeDetails.GetMarketId(cmbMarket.Text))
            txtSymbol.Choices = modGlobal.DatabaseAccess.GetScriptSymbols(lintexchid, lintMktid, a.fn.퀈(), a.fn.퀈(), False, False, a.fn.퀈(), a.fn.퀈())
        Catch ex As Exception

        End Try
    End Sub

End Class
