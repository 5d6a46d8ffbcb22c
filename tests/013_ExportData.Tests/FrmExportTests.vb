Imports System.IO
Imports System.Windows.Forms
Imports ExportData
Imports Xunit

Public Class FrmExportTests

    ' The export screen writes the list it is given to Excel (the stand-in, found by
    ' CreateObject): the title row, the shown columns' captions (the hidden QTY left out) and
    ' every row's cells, numbers with a dot in two decimals.
    <Fact>
    Public Sub ExportWritesTheListThroughExcel()
        Dim lstrCaption As String = "ExportTest" & Guid.NewGuid.ToString("N")
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), lstrCaption & ".txt")
        Using lobjOwner As New Form, lobjList As New InheritedList.InheritedList
            lobjOwner.Controls.Add(lobjList)
            lobjList.SetMessage("0||2|3|-1~SYMBOL|QTY|PRICE~S|N|N~80|0|60~0|1|2~INFY|20|1500.5~ACC|5|99.25")
            lobjList.ControlIndex = 1
            lobjList.Title = "Orders"
            frmExport.ListViewCtl1 = lobjList
            ExportToExcel(lstrCaption, lstrFile)
        End Using
        Try
            Dim larrLines As String() = File.ReadAllLines(lstrFile)
            Assert.StartsWith("Orders" & vbTab & "Exported by: DEALER1", larrLines(0))
            Assert.Equal({"SYMBOL", "PRICE"}, larrLines(1).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
            Assert.Equal({"INFY", "1500.50"}, larrLines(2).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
            Assert.Equal({"ACC", "99.25"}, larrLines(3).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
        Finally
            File.Delete(lstrFile)
        End Try
    End Sub

    ' Two lists of a window go to one sheet, the second below the first: each list leaves out its
    ' own hidden column (the first its QTY, the second its AMOUNT) and keeps the other's data.
    <Fact>
    Public Sub ExportOfTwoListsLeavesOutEachListsOwnHiddenColumn()
        Dim lstrCaption As String = "ExportTest" & Guid.NewGuid.ToString("N")
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), lstrCaption & ".txt")
        Using lobjOwner As New Form, lobjList As New InheritedList.InheritedList, lobjList2 As New InheritedList.InheritedList
            lobjOwner.Controls.Add(lobjList)
            lobjOwner.Controls.Add(lobjList2)
            lobjList.SetMessage("0||1|3|-1~SYMBOL|QTY|PRICE~S|N|N~80|0|60~0|1|2~INFY|20|1500.5")
            lobjList.ControlIndex = 1
            lobjList.Title = "Orders"
            lobjList2.SetMessage("0||1|3|-1~CLIENT|CODE|AMOUNT~S|S|N~80|60|0~0|1|2~C1|X|700")
            lobjList2.ControlIndex = 2
            lobjList2.Title = "Clients"
            frmExport.ListViewCtl1 = lobjList
            frmExport.ListViewCtl2 = lobjList2
            ExportToExcel(lstrCaption, lstrFile)
            frmExport.ListViewCtl2 = Nothing
        End Using
        Try
            Dim larrLines As String() = File.ReadAllLines(lstrFile)
            Assert.Equal({"SYMBOL", "PRICE"}, larrLines(1).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
            Assert.Equal({"INFY", "1500.50"}, larrLines(2).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
            Assert.Equal("Clients", larrLines(4).TrimEnd(CChar(vbTab)))
            Assert.Equal({"CLIENT", "CODE"}, larrLines(5).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
            Assert.Equal({"C1", "X"}, larrLines(6).TrimEnd(CChar(vbTab)).Split(CChar(vbTab)))
        Finally
            File.Delete(lstrFile)
        End Try
    End Sub

    ''' <summary>
    ''' The export screen opened for the lists set, as DEALER1 under the caption given, and its
    ''' Excel export pressed; waits until the stand-in's file is written.
    ''' </summary>
    Private Shared Sub ExportToExcel(ByVal pstrCaption As String, ByVal pstrFile As String)
        frmExport.FormName = pstrCaption
        frmExport.UserName = "DEALER1"
        Using lobjExport As New frmExport
            lobjExport.Show()
            CType(lobjExport.Controls.Find("rbExcel", True)(0), RadioButton).Checked = True
            CType(lobjExport.Controls.Find("btnExport", True)(0), Button).PerformClick()
            Dim ldtmUntil As Date = Date.Now.AddSeconds(30)
            While Not File.Exists(pstrFile) AndAlso Date.Now < ldtmUntil
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End Using
    End Sub

End Class
