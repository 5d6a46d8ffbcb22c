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
            frmExport.FormName = lstrCaption
            frmExport.UserName = "DEALER1"
            frmExport.ListViewCtl1 = lobjList
            Using lobjExport As New frmExport
                lobjExport.Show()
                CType(lobjExport.Controls.Find("rbExcel", True)(0), RadioButton).Checked = True
                CType(lobjExport.Controls.Find("btnExport", True)(0), Button).PerformClick()
                Dim ldtmUntil As Date = Date.Now.AddSeconds(30)
                While Not File.Exists(lstrFile) AndAlso Date.Now < ldtmUntil
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                End While
            End Using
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
End Class
