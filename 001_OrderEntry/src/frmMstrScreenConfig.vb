' Lets a user choose up to five forms, one per combo box, and saves the choice to a per-user text
' file. A caller sets Pnl1Form through Pnl5Form before showing the form, and Load copies them into
' cmb1 through cmb5. Save checks each box against the other four for duplicates and rejects an
' all-blank selection. After the user confirms, it writes a header line and one tab-separated line
' of the five choices. The default button deletes that file instead; Save and default both return
' DialogResult Yes, Cancel returns No.
Imports System.IO
Imports CommonDialog
Imports Infrastructure

Public Class frmMstrScreenConfig
    Inherits GUI.cmpForm

#Region " Declarations "

    Const MyHomeFile As String = "MyHomePageFormsSeq.txt"

    ''' <summary>
    ''' Backing fields for the initial selections, read only in Load; Save writes the combo box
    ''' text, not these fields, and setting a property after Load does not change the boxes.
    ''' </summary>
    Private mPnl1Form As String
    Private mPnl2Form As String
    Private mPnl3Form As String
    Private mPnl4Form As String
    Private mPnl5Form As String

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Properties "

    Public Property Pnl1Form() As String
        Get
            Return mPnl1Form
        End Get
        Set(ByVal Value As String)
            mPnl1Form = Value
        End Set
    End Property

    Public Property Pnl2Form() As String
        Get
            Return mPnl2Form
        End Get
        Set(ByVal Value As String)
            mPnl2Form = Value
        End Set
    End Property

    Public Property Pnl3Form() As String
        Get
            Return mPnl3Form
        End Get
        Set(ByVal Value As String)
            mPnl3Form = Value
        End Set
    End Property

    Public Property Pnl4Form() As String
        Get
            Return mPnl4Form
        End Get
        Set(ByVal Value As String)
            mPnl4Form = Value
        End Set
    End Property

    Public Property Pnl5Form() As String
        Get
            Return mPnl5Form
        End Get
        Set(ByVal Value As String)
            mPnl5Form = Value
        End Set
    End Property

#End Region

#Region " Event Procedures "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        ' The caller tells a cancel apart from a save or reset by this No result.
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub frmMstrScreenConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The logo is optional; when the file is absent beside the executable the panel keeps its
        ' designer background.
        If File.Exists(Application.StartupPath & "\Bologo.jpg") Then
            pnlMain.BackgroundImage = New Bitmap(Application.StartupPath & "\Bologo.jpg")
        End If
        cmb1.Text = mPnl1Form
        cmb2.Text = mPnl2Form
        cmb3.Text = mPnl3Form
        cmb4.Text = mPnl4Form
        cmb5.Text = mPnl5Form
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' AndAlso stops at the first failing box, so only one duplicate warning is shown per
        ' click. For example, cmb1 "Orders" and cmb3 "Orders" fail on Isunique("cmb1"), which
        ' focuses cmb1 before the exit.
        If Not (Isunique("cmb1") AndAlso Isunique("cmb2") AndAlso Isunique("cmb3") AndAlso Isunique("cmb4")) Then Exit Sub
        If Not (Isunique("cmb5")) Then Exit Sub

        '03-06-2010 code for a blank entry along with duplicate data set
        If cmb1.Text.Trim.Length = 0 AndAlso cmb2.Text.Trim.Length = 0 AndAlso cmb3.Text.Trim.Length = 0 AndAlso _
                   cmb4.Text.Trim.Length = 0 AndAlso cmb5.Text.Trim.Length = 0 Then
            ' Reached only when all five trimmed boxes are empty; a partly filled selection
            ' passes, since blank boxes are skipped by Isunique.
            MyMessage.Show((MsgSelectField), gstrMyTitle, Text, CustomDialogIcons.Warning)
            cmb1.Focus()
            Exit Sub
        End If
        'Code ends

        If MyMessage.Show((MsgPrmptSaveNewConfig), gstrMyTitle, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then Call CreateNewConfigFile()

        ' Set even when the user answers No to the prompt, so the caller sees Yes without a new
        ' file being written.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

    Private Sub CreateNewConfigFile()
        Const CommaSep As String = vbTab
        Dim fs As FileStream
        Dim m_streamwriter As StreamWriter
        ' One file per user, built from the startup folder, the separator held in strDoubleSlash
        ' and the user id.
        Dim strPath As String = Application.StartupPath & strDoubleSlash & UserInformation.UserId & "_Config.Txt"

        Try
            ' Deleting first means the Append stream starts on an empty file, so the file holds
            ' only the two lines written below.
            If File.Exists(strPath) = True Then
                File.Delete(strPath)
            End If
            fs = New FileStream(strPath, FileMode.Append, FileAccess.Write)
            m_streamwriter = New StreamWriter(fs)

            m_streamwriter.WriteLine("MyHomePageForms")
            ' Blank boxes still get their tab, keeping five positions: "Orders", "", "Stock", "",
            ' "" becomes Orders, tab, tab, Stock, tab, tab.
            m_streamwriter.WriteLine(cmb1.Text.Trim + CommaSep + cmb2.Text.Trim + CommaSep + cmb3.Text.Trim + CommaSep + cmb4.Text.Trim + CommaSep + cmb5.Text.Trim)
            m_streamwriter.Flush()
            m_streamwriter.Close()
            fs.Close()
            m_streamwriter = Nothing
            fs = Nothing
        Catch ex As Exception
            ' The error is only logged, so btnSave_Click still returns Yes to the caller.
            Logger.WriteLog("CreateNewConfigFile()Message=" + ex.Message.ToString)
        End Try
    End Sub

    Private Sub btnDefaultConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultConfig.Click
        ' The same path CreateNewConfigFile writes; removing the file is how this button resets to
        ' the default layout.
        Dim strPath As String = Application.StartupPath & strDoubleSlash & UserInformation.UserId & "_Config.Txt"

        If File.Exists(strPath) = True Then
            File.Delete(strPath)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub
#End Region

#Region " Checker Procedures "

    ''' <summary>
    ''' Compares the trimmed text of the named box with the trimmed text of the other four, shows
    ''' the duplicate warning and focuses that box on a match. An empty box always passes, as does
    ''' any name outside cmb1 to cmb5. For example, cmb2 "Stock" and cmb5 " Stock" match after
    ''' trimming and return False.
    ''' </summary>
    Private Function Isunique(ByVal cmbname As String) As Boolean
        Dim Validate As Boolean
        Validate = True
        Select Case cmbname

            Case "cmb1"
                If cmb1.Text.Trim.Length > 0 AndAlso (cmb1.Text.Trim = cmb2.Text.Trim OrElse cmb1.Text.Trim = cmb3.Text.Trim OrElse cmb1.Text.Trim = cmb4.Text.Trim OrElse cmb1.Text.Trim = cmb5.Text.Trim) Then
                    MyMessage.Show((MsgDupModules), gstrMyTitle, Text, CustomDialogIcons.Warning)
                    cmb1.Focus()
                    Validate = False
                End If
            Case "cmb2"
                If cmb2.Text.Trim.Length > 0 AndAlso (cmb2.Text.Trim = cmb1.Text.Trim OrElse cmb2.Text.Trim = cmb3.Text.Trim OrElse cmb2.Text.Trim = cmb4.Text.Trim OrElse cmb2.Text.Trim = cmb5.Text.Trim) Then
                    MyMessage.Show((MsgDupModules), gstrMyTitle, Text, CustomDialogIcons.Warning)
                    cmb2.Focus()
                    Validate = False
                End If
            Case "cmb3"
                If cmb3.Text.Trim.Length > 0 AndAlso (cmb3.Text.Trim = cmb1.Text.Trim OrElse cmb3.Text.Trim = cmb2.Text.Trim OrElse cmb3.Text.Trim = cmb4.Text.Trim OrElse cmb3.Text.Trim = cmb5.Text.Trim) Then
                    MyMessage.Show((MsgDupModules), gstrMyTitle, Text, CustomDialogIcons.Warning)
                    cmb3.Focus()
                    Validate = False
                End If
            Case "cmb4"
                If cmb4.Text.Trim.Length > 0 AndAlso (cmb4.Text.Trim = cmb1.Text.Trim OrElse cmb4.Text.Trim = cmb2.Text.Trim OrElse cmb4.Text.Trim = cmb3.Text.Trim OrElse cmb4.Text.Trim = cmb5.Text.Trim) Then
                    MyMessage.Show((MsgDupModules), gstrMyTitle, Text, CustomDialogIcons.Warning)
                    cmb4.Focus()
                    Validate = False
                End If
            Case "cmb5"
                If cmb5.Text.Trim.Length > 0 AndAlso (cmb5.Text.Trim = cmb1.Text.Trim OrElse cmb5.Text.Trim = cmb2.Text.Trim OrElse cmb5.Text.Trim = cmb3.Text.Trim OrElse cmb5.Text.Trim = cmb4.Text.Trim) Then
                    MyMessage.Show((MsgDupModules), gstrMyTitle, Text, CustomDialogIcons.Warning)
                    cmb5.Focus()
                    Validate = False
                End If
        End Select
        Return (Validate)
    End Function

#End Region

End Class
