' Shows a certificate's details on a form. On load, a selector supplies an X509 certificate, which
' is kept in Cert and used to fill the labels and a two-column details list. If no certificate
' comes back, or filling the controls throws, an error message is shown instead. Clicking a row
' reads a fuller value for that row from the stored certificate, puts it in the description box,
' and logs the row's caption. The click handler relies on Load having set Cert and on the row
' captions matching the literals it compares against.
Imports System.Security.Cryptography.X509Certificates
Imports CommonDialog
Imports MyTokenizer
Imports CertificateHelper

Partial Public Class frmCertificateForm

    ''' <summary>
    ''' Set once during Load and read by LoadObject and the click handler; stays Nothing when the
    ''' selector returns nothing.
    ''' </summary>
    Private Cert As X509Certificate

    Public Sub New()
        InitializeComponent()
    End Sub

    <Obsolete("Thread.Resume has been deprecated.  Please use other classes in System.Threading, such as Monitor, Mutex, Event, and Semaphore, to synchronize Threads or protect resources.  http://go.microsoft.com/fwlink/?linkid=14202", False), System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)> _
    Private Sub frmCertificateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' VB array bounds are upper bounds, so each array has four slots; only slot 0 is filled
        ' and the rest stay Nothing.
        Dim keys(3), values(3) As String
        keys(0) = Constants.General.VERSION
        values(0) = "5. 0. 1. 2"
        ' The selector gets a comma-separated source string plus the parallel key/value arrays;
        ' whether it returns a certificate decides which branch runs below.
        Cert = Global.CertificateBase.CertificateSelector.SelectCertificate("10.204.22.179,C:\user.cer,*", keys, values)
        If Not Cert Is Nothing Then
            ' Both failure paths show the same message; a successful load shows nothing further.
            If LoadObject() Then
            Else
                MyMessage.Show("Certificate unavailable.", Global.CertificateBase.CertificateSelector.CriticalError, Me.Text, CustomDialogIcons.Error)
            End If
        Else
            MyMessage.Show("Certificate unavailable.", Global.CertificateBase.CertificateSelector.CriticalError, Me.Text, CustomDialogIcons.Error)
        End If
    End Sub

    <Obsolete("Thread.Resume has been deprecated.  Please use other classes in System.Threading, such as Monitor, Mutex, Event, and Semaphore, to synchronize Threads or protect resources.  http://go.microsoft.com/fwlink/?linkid=14202", False), System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)> _
    Private Function LoadObject() As Boolean
        Try
            ' GetTokens splits the subject name into a Hashtable, and only its organization entry
            ' is used for the label.
            Dim Token As Hashtable = MyTokenizer.GetTokens(Cert.GetName())
            lblIssuedTo.Text = CStr(Token(PlaceHolders.OrganizationName))
            Dim IssueToken As Hashtable = MyTokenizer.GetTokens(Cert.GetIssuerName())
            Dim PK As String = GetBytesString(Cert.GetPublicKey())
            lblIssuedBy.Text = CStr(IssueToken(PlaceHolders.OrganizationName))
            ' Labels show dates shortened by GetShortDate, while the list rows below keep the full
            ' strings.
            lblFromDate.Text = GetShortDate(Cert.GetEffectiveDateString())
            lblToDate.Text = GetShortDate(Cert.GetExpirationDateString())
            ' The first column is the caption that lstDetails_Click matches on, so renaming a
            ' caption here needs the same change there.
            lstDetails.Items.Add(New ListViewItem(New String() {"Format", Cert.GetFormat()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Key Algorithm", Cert.GetKeyAlgorithm()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issued To", CStr(Token(PlaceHolders.OrganizationName))}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issued By", CStr(IssueToken(PlaceHolders.OrganizationName))}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Effective Date", Cert.GetEffectiveDateString()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Expiration Date", Cert.GetExpirationDateString()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Public Key", Cert.GetPublicKeyString()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Cert Hash", Cert.GetCertHashString()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Serial Number", Cert.GetSerialNumberString()}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Raw Data", Cert.GetRawCertDataString()}))
            Return True
        Catch ex As Exception
            ' Any exception in the steps above ends up here, and Load then shows the error; rows
            ' already added stay in the list.
            Return False
        End Try
    End Function

    <Obsolete("Thread.Resume has been deprecated.  Please use other classes in System.Threading, such as Monitor, Mutex, Event, and Semaphore, to synchronize Threads or protect resources.  http://go.microsoft.com/fwlink/?linkid=14202", False), System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)> _
    Private Sub lstDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDetails.Click
        txtDescription.Clear()
        ' Upper-casing both the caption and each literal makes the comparisons case-insensitive.
        Dim SelectedText As String = CType(sender, System.Windows.Forms.ListView).SelectedItems(0).Text.ToUpper

        If SelectedText = "Format".ToUpper Then
            ' Only the Format and Key Algorithm rows reuse the text already in column two; the
            ' other rows recompute their value from Cert.
            txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text
        ElseIf SelectedText = "Key Algorithm".ToUpper Then
            txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text
        ElseIf SelectedText = "Public Key".ToUpper Then
            ' Byte-array values go through GetBytesString rather than using the list's string
            ' column.
            txtDescription.Text = GetBytesString(Cert.GetPublicKey())
        ElseIf SelectedText = "Serial Number".ToUpper Then
            txtDescription.Text = GetBytesString(Cert.GetSerialNumber())
        ElseIf SelectedText = "Issued By".ToUpper Then
            ' The whole tokenized issuer name is passed to GetComapanyDetails, not just the
            ' organization shown in the label.
            txtDescription.Text = GetComapanyDetails(GetTokens(Cert.GetIssuerName().ToString()))
        ElseIf SelectedText = "Effective Date".ToUpper Then
            ' GetDate is used here, while the labels use GetShortDate.
            txtDescription.Text = GetDate(Cert.GetEffectiveDateString())
        ElseIf SelectedText = "Expiration Date".ToUpper Then
            txtDescription.Text = GetDate(Cert.GetExpirationDateString())
        ElseIf SelectedText = "Issued To".ToUpper Then
            txtDescription.Text = GetComapanyDetails(GetTokens(Cert.GetName().ToString()))
        ElseIf SelectedText = "Raw Data".ToUpper Then
            txtDescription.Text = GetBytesString(Cert.GetRawCertData())
        ElseIf SelectedText = "Cert Hash".ToUpper Then
            txtDescription.Text = GetBytesString(Cert.GetCertHash())
        End If
        ' The caption is logged in its original case after the description is set; a caption with
        ' no matching branch leaves the box cleared but is still logged.
        Infrastructure.Logger.WriteLog(CType(sender, System.Windows.Forms.ListView).SelectedItems(0).Text)
    End Sub
End Class
