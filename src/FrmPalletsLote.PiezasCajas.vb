' Handles three actions on the pallet packing screen: adding a typed number of pieces to a
' combined box, removing one piece record from a box, and closing a pallet once none of its boxes
' is incomplete. Adding and removing follow the same chain. They change a Piezas_Cajas row, adjust
' Pzas_Empacadas in Detalle_Envasado for the packing code, re-sum every Detalle_Envasado row of
' the batch into Envazado_Lotes, rewrite the box's Cajas_Pallet row, then reload the grids and
' reselect rows. They share form-level fields such as ICaja, Ipallet, Ienvazado,
' codigopresentacion, piezasPorCaja and PiezasDescargadas, which are filled from the current rows
' of Datos_Cajas and Datos_Pallets. Each query opens its own SqlConnection from the conection
' string and closes it right after.
Imports System.Data.SqlClient

Partial Public Class FrmPalletsLote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the pieces typed in TxtPiezasDescargar to the box selected in Datos_Cajas. It needs a
    ''' current row in both Datos_Cajas and Datos_Pallets, because it reads CurrentRow.Index from
    ''' both.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim IFolioCaja As Integer = 0
        Dim IpiezaCaja As Integer = 0
        Dim Descripcion As String = ""
        Dim FechaHora As DateTime
        Dim PiezasVendidasCaja As Integer = 0
        Dim FolioCaja As String = ""
        Dim CajaCombinada As String = ""
        Dim IDcodigoEnvasado As Integer = 0
        Dim estadoCaja As String = "INCOMPLETO"
        Dim PiezasCajaInicial As Integer = 0
        Dim TamañoCalibre As String = ""
        Dim IdhistorialReempacado As Integer = 0
        ' If the box grid is empty or no presentation code is shown, the handler ends with no
        ' message.
        If (Datos_Cajas.RowCount > 0) And (Lblcodigopresentacion.Text <> "") Then
            ' Column 5 of the box grid holds the combined flag. Only "SI" and "MIX" go on. Any
            ' other value, or an empty pieces box, shows the message at the final Else.
            CajaCombinada = Datos_Cajas.Item(5, Datos_Cajas.CurrentRow.Index).Value
            If (TxtPiezasDescargar.Text <> "") And (CajaCombinada = "SI" Or CajaCombinada = "MIX") Then
                Try
                    ' The conversion is done only to validate the input, before anything is
                    ' written. For example, "abc" raises InvalidCastException and a very large
                    ' number raises OverflowException, and both exit here. A decimal such as "2.6"
                    ' is rounded to 3 rather than rejected.
                    Dim piezasCapturadas As Integer = CInt(TxtPiezasDescargar.Text)
                Catch ex As InvalidCastException
                    MsgBox("LA CANTIDAD DE PIEZAS NO ES VALIDA, FAVOR DE VERIFICAR", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    Exit Sub
                Catch ex As OverflowException
                    MsgBox("LA CANTIDAD DE PIEZAS NO ES VALIDA, FAVOR DE VERIFICAR", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    Exit Sub
                End Try
                Ienvazado = LblIDEnvazado.Text
                lote = LblBatch2.Text
                IDcodigoEnvasado = LblCodigo.Text
                codigopresentacion = Lblcodigopresentacion.Text
                ' Column 1 of the box grid is the box folio and column 0 is the box id. Column 0
                ' of the pallet grid is the pallet id, and it goes into the inserted row.
                FolioCaja = Datos_Cajas.Item(1, Datos_Cajas.CurrentRow.Index).Value
                ICaja = Datos_Cajas.Item(0, Datos_Cajas.CurrentRow.Index).Value
                Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                Dim piezasCaja As Integer = 0
                ''''''''''''''''''''obtenemos la suma de las piezas ya capturadas'''''''''''''''''''''''''''''''''''''''''''''
                Dim connection68 As New SqlConnection
                connection68.ConnectionString = conection
                connection68.Open()
                ' This sum plus the typed amount is the box total checked below. The CInt on the
                ' text box that follows was already checked above, before anything is written.
                Dim sqlcmd68 As New SqlCommand("SELECT No_Piezas FROM Piezas_Cajas where Id_CajasPallet = " & ICaja & "", connection68)
                Dim reader68 As SqlDataReader = sqlcmd68.ExecuteReader()
                While reader68.Read()
                    ' Sums every piece row already recorded for this box. For example, with rows
                    ' of 4 and 6 and 3 typed now, the total checked below is 13. A box with no
                    ' rows starts from 0.
                    piezasCaja = reader68(0)
                    PiezasVendidasCaja = piezasCaja + PiezasVendidasCaja
                End While
                connection68.Close()
                ''''''''''''''''''''''''''''obtenemos la suma de piezas ya capturas maas lo capturado ahora'''''''''''''''''''''
                PiezasVendidasCaja = PiezasVendidasCaja + CInt(TxtPiezasDescargar.Text)
                ''''''''''''''''''obtenemos las piezas por caja segun el codigo de presentacion'''''''''''''''''''''''''''''''''
                Dim connection69 As New SqlConnection
                connection69.ConnectionString = conection
                connection69.Open()
                ' Catalog column 2 is the pieces-per-box limit for "SI" boxes, column 3 feeds
                ' CajasPorPallet and column 7 feeds LibrasPallet. If no catalog row matches,
                ' piezasPorCaja keeps whatever value the form field already held.
                Dim sqlcmd69 As New SqlCommand("SELECT * FROM Catalogo_Presentaciones where Codigo_Presentacion = @codigo", connection69)
                sqlcmd69.Parameters.AddWithValue("@codigo", codigopresentacion)
                Dim reader69 As SqlDataReader = sqlcmd69.ExecuteReader()
                While reader69.Read()
                    If CajaCombinada = "SI" Then
                        piezasPorCaja = reader69(2)
                    ElseIf CajaCombinada = "MIX" Then

                        ''''''''''''''''''obtenemos las piezas requeridas por la caja'''''''''''''''''''''''''''''''''

                        Dim connection80 As New SqlConnection
                        connection80.ConnectionString = conection
                        connection80.Open()
                        ' For a "MIX" box the limit comes from the box itself. When the box is
                        ' INCOMPLETO, the limit is set to the new total, so the check below always
                        ' passes and the box can keep growing. When it is COMPLETO, the limit is
                        ' Piezas_Requeridas. For example, 10 required, 10 recorded and 3 typed
                        ' gives 13 > 10, and the box is refused. Any other state leaves
                        ' piezasPorCaja unchanged.
                        Dim sqlcmd80 As New SqlCommand("SELECT Estado_Caja, Piezas_Requeridas FROM Cajas_Pallet where Id_CajaPallet = " & ICaja & "", connection80)
                        Dim reader80 As SqlDataReader = sqlcmd80.ExecuteReader()
                        While reader80.Read()
                            If (reader80(0)) = "INCOMPLETO" Then
                                piezasPorCaja = PiezasVendidasCaja
                            ElseIf (reader80(0)) = "COMPLETO" Then
                                piezasPorCaja = reader80(1)
                            End If
                        End While
                        connection80.Close()

                    End If
                    ' These two values are taken from the catalog for both box kinds, on every
                    ' catalog row read.
                    CajasPorPallet = reader69(3)
                    LibrasPallet = reader69(7)

                End While
                connection69.Close()
                ' Worked case for an "SI" box with a catalog limit of 12: 10 recorded plus 2 typed
                ' is 12 and is accepted. Plus 3 is 13, which goes to the Else branch message.
                If PiezasVendidasCaja <= piezasPorCaja Then
                    '''''''''''''''''''hecemos el cambio enviando en placas de la presentacion manual ''''''''''''''''''''''

                    Dim connection14 As New SqlConnection
                    connection14.ConnectionString = conection
                    connection14.Open()
                    ' Inserts one piece row with weight 0 and CajaCombinada always 'SI', even for
                    ' "MIX" boxes. The packing code id comes from LblCodigo. The piece count is
                    ' sent as the text of the converted integer.
                    Dim sqlcmd14 As New SqlCommand("INSERT INTO Piezas_Cajas(Id_CajasPallet, Id_Pallet, Lote, Codigo_Presentacion, Peso, No_Piezas, CajaCombinada, id_codigoenvasado) VALUES (" & ICaja & ", " & Ipallet & ", @lote, @codigo, " & 0 & ", @piezas,'SI', " & IDcodigoEnvasado & ")", connection14)
                    sqlcmd14.Parameters.AddWithValue("@lote", lote)
                    sqlcmd14.Parameters.AddWithValue("@codigo", codigopresentacion)
                    sqlcmd14.Parameters.AddWithValue("@piezas", CStr(CInt(TxtPiezasDescargar.Text)))
                    sqlcmd14.ExecuteNonQuery()
                    connection14.Close()

                    '''''''''''''''''''''''''''''''''''''''''lo agregamos a las piezas declaradas al pallet de las cajas sin codigo'''''''''''''''''''''''''''''''''''''''''''''''''

                    Dim PiezasNOTJuntas As Integer = 0

                    Dim connection36 As New SqlConnection
                    connection36.ConnectionString = conection
                    connection36.Open()
                    ' Reads the running packed count for this packing code. If several rows match,
                    ' the last one read wins. If none matches, PiezasDescargadas keeps its earlier
                    ' field value.
                    Dim sqlcmd36 As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_CodigoENvasado = @codigo", connection36)
                    sqlcmd36.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                    Dim reader36 As SqlDataReader = sqlcmd36.ExecuteReader()

                    While reader36.Read()
                        PiezasDescargadas = reader36("Pzas_Empacadas")

                    End While
                    connection36.Close()

                    ' The new packed count is the old count plus the typed pieces. For example, 40
                    ' already packed plus 3 gives 43, which is written back just below.
                    piezasPorDescargar = PiezasDescargadas + CInt(TxtPiezasDescargar.Text)
                    '''''''''''''''''''''''''''''''''''''''''''''''''sumamos las piezas ya descontadas al pallet mas el nuevo ajuste'''''''''''''''''''''''''''''''''''''''''''''''''''

                    Dim connection15 As New SqlConnection
                    connection15.ConnectionString = conection
                    connection15.Open()
                    Dim sqlcmd15 As New SqlCommand("UPDATE Detalle_Envasado SET Pzas_Empacadas = " & piezasPorDescargar & " where Id_CodigoENvasado = @codigo", connection15)
                    sqlcmd15.Parameters.AddWithValue("@codigo", LblCodigo.Text)
                    sqlcmd15.ExecuteNonQuery()
                    connection15.Close()

                    ''''''''''''''''''''''''''''''''''''''sumamos las piezas del pallet mas el nuevo ajuste'''''''''''''''''''''''''''''''''''''''''''''''

                    Dim connection70 As New SqlConnection
                    connection70.ConnectionString = conection
                    connection70.Open()
                    ' Re-sums Pzas_Empacadas over every packing code of the same batch, so the
                    ' batch total in Envazado_Lotes stays equal to the sum of its codes. For
                    ' example, codes at 43 and 20 store 63.
                    Dim sqlcmd70 As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_envasado = " & Ienvazado & "", connection70)
                    Dim reader70 As SqlDataReader = sqlcmd70.ExecuteReader()
                    While reader70.Read()
                        PiezasNOTJuntas = reader70("Pzas_Empacadas") + PiezasNOTJuntas
                    End While
                    connection70.Close()

                    Dim connection16 As New SqlConnection
                    connection16.ConnectionString = conection
                    connection16.Open()
                    Dim sqlcmd16 As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_EmpacadasDescargadas = " & PiezasNOTJuntas & " where Id_envasado = " & Ienvazado & "", connection16)
                    sqlcmd16.ExecuteNonQuery()
                    connection16.Close()

                    ''''''''''''''''''''''''''''''''''''''''Actulizar la informacion de la caja''''''''''''''''''''''''''''''''''''

                    consulta_piezas()
                    ' Both refreshes run before LblPiezas is read for the box update, so that
                    ' update uses the label as it stands after this call.
                    consulta_CodigosPresentacion()

                    Dim connection33 As New SqlConnection
                    connection33.ConnectionString = conection
                    connection33.Open()
                    Dim sqlcmd33, sqlcmd34 As SqlCommand
                    Dim sql As String = ""
                    If CajaCombinada = "MIX" Then
                        ' A "MIX" box gets both No_Piezas and Piezas_Requeridas set to the label
                        ' count, so its requirement follows its contents. An "SI" box only gets
                        ' its count updated. LblPiezas must hold integer text, or CInt throws
                        ' after the earlier writes are already saved.
                        sql = "UPDATE  Cajas_Pallet SET  No_Piezas = " & CInt(LblPiezas.Text) & ", Piezas_Requeridas= " & CInt(LblPiezas.Text) & " where Id_CajaPallet = " & ICaja & ""
                    ElseIf CajaCombinada = "SI" Then
                        sql = "UPDATE  Cajas_Pallet SET  No_Piezas = " & CInt(LblPiezas.Text) & " where Id_CajaPallet = " & ICaja & ""
                    End If
                    sqlcmd33 = New SqlCommand(sql, connection33)
                    sqlcmd33.ExecuteNonQuery()
                    connection33.Close()
                    ' An "SI" box becomes COMPLETO only when the label count equals the catalog
                    ' limit, for example 12 of 12. Below that it keeps the initial INCOMPLETO. A
                    ' "MIX" box is always left INCOMPLETO by this handler.
                    If (LblPiezas.Text = piezasPorCaja) And (CajaCombinada = "SI") Then
                        estadoCaja = "COMPLETO"
                    ElseIf (CajaCombinada = "MIX") Then
                        estadoCaja = "INCOMPLETO"
                    End If

                    Dim connection34 As New SqlConnection
                    connection34.ConnectionString = conection
                    connection34.Open()
                    ' The state is written in a separate update after the piece count, using the
                    ' value chosen just above.
                    sqlcmd34 = New SqlCommand("UPDATE Cajas_Pallet SET Estado_Caja = '" & estadoCaja & "' where Id_CajaPallet = " & ICaja & "", connection34)
                    sqlcmd34.ExecuteNonQuery()
                    connection34.Close()

                    '''''''''''''''''''''''''''''''''Actualizar referencia y datos del batch en cuestion'''''''''''''''''''''''''''''''

                    actulizadatosBatch()

                    '''''''''''''''''''''''''''''Validar que la caja este completa''''''''''''''''''''

                    If CInt(LblPiezasxCaja.Text) = CInt(LblPiezas.Text) Then
                        Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                        referencia = "CAJACOMBINADA"
                        consulta_cajas()

                    End If

                    ''''''''''''''''''''''''''''''''' Actualizar el lote '''''''''''''''''''''''''''
                    consulta_Lotes()
                    ''''''''''''''''''''''''''''''''actulizar la consulta ''''''''''''''''''''''''
                    consulta_piezas()
                    ' After the reloads, the three loops below look for the first row whose id
                    ' matches the batch label, the presentation label (column 2) and ICaja, and
                    ' mark it Selected. If nothing matches, nothing is selected. Setting Selected
                    ' does not move CurrentRow.
                    consulta_cajas()

                    For Each fila As DataGridViewRow In Datos_Lotes.Rows
                        If LblIDEnvazado.Text = Datos_Lotes.Item(0, fila.Index).Value Then
                            Datos_Lotes.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next

                    For Each fila As DataGridViewRow In Datos_ResumenPresentacion.Rows
                        If Lblcodigopresentacion.Text = Datos_ResumenPresentacion.Item(2, fila.Index).Value Then
                            Datos_ResumenPresentacion.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next
                    For Each fila As DataGridViewRow In Datos_Cajas.Rows
                        If ICaja = Datos_Cajas.Item(0, fila.Index).Value Then
                            Datos_Cajas.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next
                Else


                    ' Refusal message. For "SI" it shows the catalog limit. For "MIX" it can only
                    ' be reached when the box is COMPLETO.
                    If CajaCombinada = "SI" Then
                        MsgBox("LA CANTIDAD DE PIEZAS ES MAYOR DE:  " & piezasPorCaja, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    ElseIf CajaCombinada = "MIX" Then
                        MsgBox("LA CAJA SE HA MARCADO COMO COMPLETA, FAVOR DE VERIFICAR", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    End If
                End If
            Else
                ' Reached when the box flag is not "SI" or "MIX", or when no piece count was
                ' typed.
                MsgBox("ESTA NO ES UNA CAJA COMBINADA, FAVOR DE VERIFICAR ", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)


            End If

        End If

    End Sub

    ''' <summary>
    ''' Removes the selected piece record from its box and reverses its effect on the packed counts
    ''' of its packing code and batch.
    ''' </summary>
    Private Sub BtnquitarPieza_Click(sender As Object, e As EventArgs) Handles BtnquitarPieza.Click
        Dim IFolioCaja As Integer = 0
        Dim IpiezaReempacada As Integer = 0
        Dim Descripcion As String = ""
        Dim CajaCombinada As String = ""
        Dim IpiezaCaja As Integer = 0
        Dim FechaHora As DateTime
        Dim estadoCaja As String = "INCOMPLETO"
        Dim FolioCaja As String = ""
        Dim IDcodigoEnvasadoCaja As Integer = 0
        Dim PiezasEmpacadasDescargadas As Integer = 0
        ' The confirmation is asked when the variable is declared, so it appears before any
        ' selection is checked.
        Dim respuesta1 As MsgBoxResult = MsgBox("¿Desea quitar este registro?", MsgBoxStyle.YesNo)
        Dim Ipiezaelimnada As Integer = 0
        If respuesta1 = MsgBoxResult.Yes Then
            ' If no batch is shown, the handler ends silently. If the batch is shown but the piece
            ' grid is empty, the message in the inner Else appears.
            If LblIDEnvazado.Text <> "" Then
                Dim IDCodigoEnvasado As Integer = 0
                If Datos_Piezas.RowCount > 0 Then
                    Ienvazado = LblIDEnvazado.Text
                    ICaja = Datos_Cajas.Item(0, Datos_Cajas.CurrentRow.Index).Value
                    Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value
                    ' Piece grid columns: 0 is the piece row id, 1 is the presentation code, 2 is
                    ' the box folio and 3 is the piece count to subtract.
                    IpiezaCaja = Datos_Piezas.Item(0, Datos_Piezas.CurrentRow.Index).Value
                    codigopresentacion = Datos_Piezas.Item(1, Datos_Piezas.CurrentRow.Index).Value
                    PiezasEmpacadasDescargadas = Datos_Piezas.Item(3, Datos_Piezas.CurrentRow.Index).Value
                    FolioCaja = Datos_Piezas.Item(2, Datos_Piezas.CurrentRow.Index).Value

                    '''''''''''''''''''''''''''''''''obtenemos el id del codigo de envasado'''''''''''''''''''''''''
                    Dim connection40 As New SqlConnection
                    connection40.ConnectionString = conection
                    connection40.Open()
                    ' Column 8 of Piezas_Cajas is read as the packing code id before the row is
                    ' deleted, because the delete removes it. If no row matches, the id stays 0.
                    Dim sqlcmd40 As New SqlCommand("SELECT * FROM Piezas_Cajas where Id_PiezaCaja = " & IpiezaCaja & "", connection40)
                    Dim reader40 As SqlDataReader = sqlcmd40.ExecuteReader()
                    While reader40.Read()
                        IDCodigoEnvasado = reader40(8)
                    End While
                    connection40.Close()
                    '''''''''''''''''''''''''''''''''Eliminamos el registro de la caja''''''''''''''''''''
                    Dim connection41 As New SqlConnection
                    connection41.ConnectionString = conection
                    connection41.Open()
                    Dim sqlcmd41 As New SqlCommand("DELETE FROM  Piezas_Cajas where Id_PiezaCaja = " & IpiezaCaja & "", connection41)
                    sqlcmd41.ExecuteNonQuery()
                    connection41.Close()

                    '''''''''''''''''''''''''''''''''''''''''lo agregamos a las piezas declaradas al pallet de las cajas sin codigo'''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim PiezasNOTJuntas As Integer = 0
                    Dim connection36 As New SqlConnection
                    connection36.ConnectionString = conection
                    connection36.Open()
                    ' This uses the piece's own packing code from the deleted row, not LblCodigo,
                    ' so the code that originally received the pieces is the one reduced.
                    Dim sqlcmd36 As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_CodigoENvasado = " & IDCodigoEnvasado & "", connection36)
                    Dim reader36 As SqlDataReader = sqlcmd36.ExecuteReader()
                    While reader36.Read()
                        PiezasDescargadas = reader36("Pzas_Empacadas")
                    End While
                    connection36.Close()

                    ' The removed count is subtracted from the packed count. For example, 43
                    ' packed with a 3-piece row removed gives 40.
                    piezasPorDescargar = PiezasDescargadas - PiezasEmpacadasDescargadas
                    '''''''''''''''''''''''''''''''''''''''''''''''''sumamos las piezas ya descontadas al pallet mas el nuevo ajuste'''''''''''''''''''''''''''''''''''''''''''''''''''
                    Dim connection42 As New SqlConnection
                    connection42.ConnectionString = conection
                    connection42.Open()
                    Dim sqlcmd42 As New SqlCommand("UPDATE Detalle_Envasado SET Pzas_Empacadas = " & piezasPorDescargar & " where Id_CodigoENvasado = " & IDCodigoEnvasado & "", connection42)
                    sqlcmd42.ExecuteNonQuery()
                    connection42.Close()

                    ''''''''''''''''''''''''''''''''''''''sumamos las piezas del pallet mas el nuevo ajuste'''''''''''''''''''''''''''''''''''''''''''''''

                    Dim connection43 As New SqlConnection
                    connection43.ConnectionString = conection
                    connection43.Open()
                    ' Same batch re-sum as when adding, so the Envazado_Lotes total drops by the
                    ' removed amount.
                    Dim sqlcmd43 As New SqlCommand("SELECT * FROM Detalle_Envasado where Id_envasado = " & Ienvazado & "", connection43)
                    Dim reader43 As SqlDataReader = sqlcmd43.ExecuteReader()
                    While reader43.Read()
                        PiezasNOTJuntas = reader43("Pzas_Empacadas") + PiezasNOTJuntas
                    End While
                    connection43.Close()

                    Dim connection44 As New SqlConnection
                    connection44.ConnectionString = conection
                    connection44.Open()
                    Dim sqlcmd44 As New SqlCommand("UPDATE Envazado_Lotes SET Pzas_EmpacadasDescargadas = " & PiezasNOTJuntas & " where Id_envasado = " & Ienvazado & "", connection44)
                    sqlcmd44.ExecuteNonQuery()
                    connection44.Close()

                    ' After any removal the box is set back to INCOMPLETO, even if its count still
                    ' matches its requirement.
                    estadoCaja = "INCOMPLETO"

                    ' The piece grid is refreshed before LblPiezas is bound to @piezas below.
                    consulta_piezas()

                    '''''''''''''''actualizar la caja '''''''''''''''''''''''''''
                    Dim sql As String = ""
                    ' The "MIX" branch also resets Piezas_Requeridas to the remaining count,
                    ' matching how adding raises it.
                    If Datos_Cajas.Item(5, Datos_Cajas.CurrentRow.Index).Value = "SI" Then
                        sql = "UPDATE Cajas_Pallet SET No_Piezas = @piezas, Estado_Caja = '" & estadoCaja & "' where Id_CajaPallet = " & ICaja & ""
                    ElseIf Datos_Cajas.Item(5, Datos_Cajas.CurrentRow.Index).Value = "MIX" Then
                        sql = "UPDATE Cajas_Pallet SET No_Piezas = @piezas, Piezas_Requeridas=@piezas, Estado_Caja = '" & estadoCaja & "' where Id_CajaPallet = " & ICaja & ""
                    End If

                    Dim connection34 As New SqlConnection
                    connection34.ConnectionString = conection
                    connection34.Open()
                    Dim sqlcmd34 As SqlCommand
                    sqlcmd34 = New SqlCommand(sql, connection34)
                    ' The label text is passed as the parameter value for both the count and, for
                    ' "MIX", the requirement.
                    sqlcmd34.Parameters.AddWithValue("@piezas", LblPiezas.Text)
                    sqlcmd34.ExecuteNonQuery()
                    connection34.Close()

                    ''''''''''''''''''''''''''''''''' Actualizar el lote '''''''''''''''''''''''''''
                    consulta_Lotes()
                    ' Refreshes run in the order batches, presentations, boxes, pieces, then batch
                    ' data, and are followed by the same row reselection used when adding.
                    consulta_CodigosPresentacion()
                    consulta_cajas()
                    consulta_piezas()
                    '''''''''''''''''''''''''''''''''actulizar la consulta ''''''''''''''''''''''''
                    actulizadatosBatch()
                    For Each fila As DataGridViewRow In Datos_Lotes.Rows
                        If LblIDEnvazado.Text = Datos_Lotes.Item(0, fila.Index).Value Then
                            Datos_Lotes.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next

                    For Each fila As DataGridViewRow In Datos_ResumenPresentacion.Rows
                        If Lblcodigopresentacion.Text = Datos_ResumenPresentacion.Item(2, fila.Index).Value Then
                            Datos_ResumenPresentacion.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next
                    For Each fila As DataGridViewRow In Datos_Cajas.Rows
                        If ICaja = Datos_Cajas.Item(0, fila.Index).Value Then
                            Datos_Cajas.Rows(fila.Index).Selected = True
                            Exit For
                        End If
                    Next

                Else
                    MsgBox("No se Ha seleccionado lote", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any cell click reloads the box and piece grids. Only a click in the "BtnCheck" column asks
    ''' to close the pallet. The ColumnIndex check skips row-header clicks, which report -1.
    ''' </summary>
    Private Sub Datos_Pallets_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Datos_Pallets.CellClick
        If e.ColumnIndex >= 0 AndAlso Datos_Pallets.Columns(e.ColumnIndex).Name = "BtnCheck" Then
            Dim respuesta1 As MsgBoxResult = MsgBox("¿Este Pallet ha sido completado?", MsgBoxStyle.YesNo)
            If respuesta1 = MsgBoxResult.Yes Then
                Ipallet = Datos_Pallets.Item(0, Datos_Pallets.CurrentRow.Index).Value

                Dim connection31 As New SqlConnection
                connection31.ConnectionString = conection
                connection31.Open()
                ' Counts this pallet's boxes still marked INCOMPLETO. For example, one incomplete
                ' box among three gives 1 and shows the message. Boxes in any other state do not
                ' block closing.
                Dim sqlcmd31 As New SqlCommand("SELECT count(*) FROM Cajas_Pallet where Estado_Caja = 'INCOMPLETO' and Id_Pallet = " & Ipallet & "", connection31)
                Dim cantidadCajas As Integer = sqlcmd31.ExecuteScalar()
                connection31.Close()
                If cantidadCajas = 0 Then
                    Dim connection32 As New SqlConnection
                    connection32.ConnectionString = conection
                    connection32.Open()
                    ' The pallet grid's column 0 is matched against No_Pallet in Pallets_Lote.
                    Dim sqlcmd32 As New SqlCommand("UPDATE Pallets_Lote SET Estado_Pallet = 'COMPLETO' where No_Pallet = " & Ipallet & "", connection32)
                    sqlcmd32.ExecuteNonQuery()
                    connection32.Close()

                    ' Either branch runs first, and then consulta_Pallets runs again
                    ' unconditionally. The pallet grid therefore ends reloaded in both cases.
                    If Datos_Lotes.RowCount > 0 Then
                        consulta_Pallets()
                    Else
                        formato_Pallets()
                    End If
                    consulta_Pallets()
                Else
                    MsgBox("El Pallet contiene cajas incompletas, favor de verificar")

                End If

            End If
        End If

        ' The reload cascades: boxes are reloaded only when pallets exist and pieces only when
        ' boxes exist. Otherwise the matching formato_ routine runs instead.
        If Datos_Pallets.RowCount > 0 Then
            consulta_cajas()
        Else
            formato_Cajas()

        End If
        If Datos_Cajas.RowCount > 0 Then
            consulta_piezas()
        Else
            formato_piezas()
        End If
        ' The completed-pallets list is refreshed on every cell click, whether or not a pallet was
        ' closed.
        consulta_PalletsCompletos()

    End Sub

End Class
