' Helpers of GalbeRen's tests: they answer the message boxes and dialogs that the forms open
' (recording each message), and read or write the database through Modulo.conection.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    ''' <summary>The texts of the message boxes shown since the last Watch.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>How the next message boxes are answered (Yes/OK by default).</summary>
    Public Answer As DialogResult = DialogResult.Yes
    ''' <summary>Called with each other modal form that opens (a pick-list, say); it must close it.</summary>
    Public OnDialog As Action(Of Form)
    Private WithEvents Watcher As Timer
    ''' <summary>Mono's settings provider reads the entry program's config, which the test host lacks: the program's
    ''' settings (and Modulo's connections) are taken from this assembly's config before the first test uses them.</summary>
    Private ReadOnly Ajustes As Boolean = CargaAjustes()

    Private Function CargaAjustes() As Boolean
        Dim s = TryCast(Configuration.ConfigurationManager.GetSection("applicationSettings/GalbeRen.My.MySettings"), Configuration.ClientSettingsSection)
        For Each a As Configuration.SettingElement In If(s?.Settings, New Configuration.SettingElementCollection())
            GalbeRen.My.Settings(a.Name) = Convert.ChangeType(a.Value.ValueXml.InnerText, GalbeRen.My.Settings.Properties(a.Name).PropertyType)
        Next
        GalbeRen.Modulo.conection = GalbeRen.My.Settings.conection
        GalbeRen.Modulo.conectionCOMERCIAL = GalbeRen.My.Settings.conectionCOMERCIAL
        GalbeRen.Modulo.conectionAGROBI = GalbeRen.My.Settings.conectionAGROBI
        Return True
    End Function

    ''' <summary>Starts answering dialogs on this thread and clears what was recorded.</summary>
    Public Sub Watch(Optional reply As DialogResult = DialogResult.Yes)
        Messages.Clear()
        Answer = reply
        OnDialog = Nothing
        If Watcher Is Nothing Then Watcher = New Timer With {.Interval = 50}
        Watcher.Start()
    End Sub

    Private Sub Watcher_Tick(sender As Object, e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                f.DialogResult = Answer
            ElseIf OnDialog IsNot Nothing Then
                OnDialog(f)
            End If
        Next
    End Sub

    ''' <summary>Lets the forms' timers and painting run for a while.</summary>
    Public Sub Pump(Optional milliseconds As Integer = 200)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' A running message loop raises Idle when it has nothing to do (the Excel stand-in writes
        ' its sheets then); Mono's DoEvents does not, so it is raised once here.
        GetType(Application).GetMethod("RaiseIdle", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)?.Invoke(Nothing, {EventArgs.Empty})
    End Sub

    ''' <summary>Closes the forms a test left open.</summary>
    Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>Calls a form's event handler as its control would.</summary>
    Public Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing, Optional sender As Object = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, New Object() {sender, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Raises the control's own event through its protected On method (OnKeyDown, OnDoubleClick...), as
    ''' the control does when the user acts on it.</summary>
    Public Sub Raise(c As Control, metodo As String, Optional e As EventArgs = Nothing)
        c.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>In the FrmConsultaProduccionDiaria that abrir opens modally, lists the day dia (Enter on the end date)
    ''' and accepts the production folio.</summary>
    Public Sub EligeDiaDeProduccion(abrir As Action, dia As Date, folio As Integer)
        InDialog(Of GalbeRen.FrmConsultaProduccionDiaria)(abrir,
                                                          Sub(d)
                                                              d.MaskFInicio.Text = Format(dia, "dd/MM/yyyy") : d.MaskFfin.Text = Format(dia, "dd/MM/yyyy")
                                                              Ui.Raise(d.MaskFfin, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                              d.Datos_Lotes.CurrentCell = d.Datos_Lotes.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = folio).Cells(1)
                                                              d.BtnAceptar.PerformClick()
                                                          End Sub)
    End Sub

    ''' <summary>Runs open, which shows a form of form's type modally; work runs once that form is shown
    ''' (out of the watcher's tick, so that the boxes it opens are answered), then the form is closed.
    ''' What failed in work is thrown again here, and so is a form that never opened.</summary>
    Public Sub InDialog(form As Form, open As Action, work As Action)
        InDialog(form.GetType(), open, Sub(d) work())
    End Sub

    ''' <summary>As above, for the form of type T that open shows; work gets that form.</summary>
    Public Sub InDialog(Of T As Form)(open As Action, work As Action(Of T))
        InDialog(GetType(T), open, Sub(d) work(DirectCast(d, T)))
    End Sub

    Private Sub InDialog(type As Type, open As Action, work As Action(Of Form))
        Dim failure As Exception = Nothing, busy = False
        OnDialog = Sub(d)
                       If busy OrElse d.GetType() IsNot type Then Return
                       busy = True
                       d.BeginInvoke(Sub()
                                         Try
                                             work(d)
                                         Catch ex As Exception
                                             failure = ex
                                         Finally
                                             d.Close()
                                         End Try
                                     End Sub)
                   End Sub
        open()
        OnDialog = Nothing
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.True(busy, type.Name & " did not open as a dialog, so nothing was done in it")
    End Sub

    ''' <summary>The first column of the first row of a query on the program's database.</summary>
    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using cn As New SqlConnection(GalbeRen.Modulo.conection), cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs a statement on the program's database (rows a test needs and no screen writes).</summary>
    Public Sub Exec(sql As String, ParamArray values() As Object)
        Using cn As New SqlConnection(GalbeRen.Modulo.conection), cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The text of the newest sheet the Excel stand-in wrote whose file name contains part.</summary>
    Public Function ExcelSheet(Optional part As String = "") As String
        Dim dir = If(Environment.GetEnvironmentVariable("GALBEREN_EXCEL_OUT"), IO.Path.GetTempPath())
        Dim newest = New IO.DirectoryInfo(dir).GetFiles("*" & part & "*.tsv").OrderByDescending(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
        Return If(newest Is Nothing, "", IO.File.ReadAllText(newest.FullName))
    End Function

    ''' <summary>A leftover of 3 pieces (3 lb) of 16 OZ, packed from lot lote by a batch of the formula named formula.</summary>
    Public Sub Sobrante(formula As String, lote As String, Optional idFormula As Integer = 0)
        Exec("INSERT INTO Detalle_PresentacionesProduccion (Id_Produccion, Id_Formula, Formula, No_Batch, Fecha_Produccion) VALUES (0, @p0, @p1, @p2, @p3)", idFormula, formula, lote, Today)
        Dim mezcladora = CInt(Scalar("SELECT MAX(Id_DetallePresentacionProduccion) FROM Detalle_PresentacionesProduccion WHERE No_Batch = @p0", lote))
        Exec("INSERT INTO Envazado_Lotes (Id_PresentacionProduccion, Id_Lote, Presentacion, Pzas_Envazadas, Pzas_Sobrantes) VALUES (@p0, @p1, '16 OZ', 100, 3)", mezcladora, lote)
        Dim envasado = CInt(Scalar("SELECT MAX(Id_Envasado) FROM Envazado_Lotes WHERE Id_Lote = @p0", lote))
        Exec("INSERT INTO Piezas_Sobrantes (Id_Envasado, Presentacion, Lote, Fecha, Piezas, Libras, Piezas_Sobrantes, Libras_Sobrantes) VALUES (@p0, '16 OZ', @p1, @p2, 3, 3, 3, 3)", envasado, lote, Today)
    End Sub
End Module
