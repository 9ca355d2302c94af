' The start's job: the program opens FrmMenu2, its main window, with the date and the database.
Imports System.Reflection

Public Class StartTests

    <Fact>
    Public Sub StartupFormIsFrmMenu2WithDateAndDatabase()
        Ui.Watch()
        Dim app As New GalbeRen.My.MyApplication()
        Dim appType = GetType(GalbeRen.My.MyApplication)
        ' OnCreateMainForm is protected, so reflection calls it as application startup would,
        ' which sets MainForm without starting a message loop.
        appType.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim menu = Assert.IsType(Of GalbeRen.FrmMenu2)(appType.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app))
        ' Show raises the form's Load before the labels are read.
        menu.Show()
        Try
            Assert.Equal(Date.Now.ToLongDateString(), menu.Controls.Find("lblFecha", True).Single().Text)
            Assert.Equal("BDD: \\127.0.0.1,1433\BD_GalbeRen23 (Pruebas)", menu.ToolStripStatusLabel2.Text)
        Finally
            ' The menu is closed even when an assertion fails, so it does not stay open for later
            ' tests.
            menu.Close()
        End Try
    End Sub
End Class
