' Stand-in for Microsoft Office Excel's interop, written for GalbeRen: Excel itself, its open
' workbooks and their windows. No COM and no Excel: the cells live in memory (ClosedXML
' workbooks). What the program exports is written as text files a person or a test can read: when
' the application is made visible, when a workbook is saved, when "^p" (Ctrl+P, print) is sent,
' when a visible Excel is handed back to the user (Interactive = True), and whenever a visible
' Excel's cells changed and the program's window goes idle, each sheet of each open workbook goes
' to GALBEREN_EXCEL_OUT (the temp folder if unset) as <workbook>_<sheet>_<n>.tsv, one file per
' sheet, rewritten in place while the sheet lives.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Friend ReadOnly Books As New List(Of Workbook)
        Friend Active As Workbook
        Friend Changed As Boolean
        Friend Clipboard As Object
        Friend BookCount As Integer
        Private Shared FileCount As Integer
        Private _visible As Boolean, _interactive As Boolean = True

        Public Property WindowState As XlWindowState
        Public Property Cursor As XlMousePointer

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return New Workbooks(Me)
            End Get
        End Property

        Public ReadOnly Property Windows As Window()
            Get
                Return Books.Select(Function(b) b.Window).ToArray()
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return Active?.Window
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Active.Worksheets
            End Get
        End Property

        ''' <summary>Set to False (0) it forgets what was copied.</summary>
        Public Property CutCopyMode As Object
            Get
                Return Clipboard IsNot Nothing
            End Get
            Set(value As Object)
                If Not CBool(value) Then Clipboard = Nothing
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                Try
                    If value And Not _visible Then AddHandler System.Windows.Forms.Application.Idle, AddressOf OnIdle
                    If _visible And Not value Then RemoveHandler System.Windows.Forms.Application.Idle, AddressOf OnIdle
                Catch ex As TypeInitializationException
                    ' No display (Mono's Windows Forms needs one): no message loop, so no idle time.
                End Try
                _visible = value
                If value Then WriteSheets()
            End Set
        End Property

        Public Property Interactive As Boolean
            Get
                Return _interactive
            End Get
            Set(value As Boolean)
                _interactive = value
                If value And _visible And Changed Then WriteSheets()
            End Set
        End Property

        Public Function CentimetersToPoints(Centimeters As Double) As Double
            Return Centimeters * 72 / 2.54
        End Function

        ''' <summary>Keystrokes for Excel's window: Ctrl+P ("^p") prints, which here writes the sheets out.</summary>
        Public Sub SendKeys(Keys As Object, Optional Wait As Object = Nothing)
            If CStr(Keys).ToLowerInvariant().Contains("^p") Then WriteSheets()
        End Sub

        Public Sub Quit()
            Visible = False
            Books.Clear()
            Active = Nothing
        End Sub

        Private Sub OnIdle(sender As Object, e As EventArgs)
            If Changed Then WriteSheets()
        End Sub

        ''' <summary>Writes each sheet of each open workbook as tab-separated text, one file per sheet.</summary>
        Friend Sub WriteSheets()
            Changed = False
            If Books.Count = 0 Then Return
            Dim dir = Environment.GetEnvironmentVariable("GALBEREN_EXCEL_OUT")
            If String.IsNullOrEmpty(dir) Then dir = Path.GetTempPath()
            Directory.CreateDirectory(dir)
            For Each b In Books
                For Each s In b.SheetList
                    Dim stem = Path.Combine(dir, Regex.Replace(Path.GetFileNameWithoutExtension(b.Name) & "_" & s.Name, "[\\/:*?""<>|\x00-\x1f]", "_") & "_")
                    If s.TsvStem <> stem Then
                        If s.TsvFile IsNot Nothing Then File.Delete(s.TsvFile)
                        s.TsvStem = stem
                        Do
                            FileCount += 1
                            s.TsvFile = stem & FileCount & ".tsv"
                        Loop While File.Exists(s.TsvFile)
                    End If
                    File.WriteAllText(s.TsvFile, s.ToTsv(), New Text.UTF8Encoding(False))
                Next
            Next
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ''' <summary>A new workbook, named Libro1, Libro2... as Spanish Excel does, with one sheet, Hoja1.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            App.BookCount += 1
            Return Opened(New Workbook(App, New ClosedXML.Excel.XLWorkbook(), "Libro" & App.BookCount))
        End Function

        ''' <summary>Reads a real .xlsx file.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Return Opened(New Workbook(App, New ClosedXML.Excel.XLWorkbook(Filename), Filename.Split("\"c, "/"c).Last()))
        End Function

        Private Function Opened(b As Workbook) As Workbook
            App.Books.Add(b)
            App.Active = b
            App.Changed = True
            Return b
        End Function
    End Class

    ''' <summary>The window that shows a workbook.</summary>
    Public Class Window
        Private ReadOnly Book As Workbook

        Friend Sub New(book As Workbook)
            Me.Book = book
        End Sub

        Public Sub Activate()
            Book.App.Active = Book
        End Sub

        ''' <summary>Gridlines of the sheet the window shows.</summary>
        Public Property DisplayGridlines As Boolean
            Get
                Return Book.ActiveSheet.Ws.ShowGridLines
            End Get
            Set(value As Boolean)
                Book.ActiveSheet.Ws.ShowGridLines = value
            End Set
        End Property
    End Class

End Namespace
