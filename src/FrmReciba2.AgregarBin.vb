Imports System.Data.SqlClient

Partial Public Class FrmReciba2
    Inherits System.Windows.Forms.Form

    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        Dim Kgs_RitmoLavado As Decimal = 0
        Dim TimeVac As String = ""
        Dim FechaRec As Date
        Dim Minutos, Minutos2 As Integer
        Dim segundos As Integer = 0
        ' segundosacumulados is cleared on every click, so it only covers this bin. minutosacum
        ' keeps adding across clicks for the life of the form.
        segundosacumulados = 0


        If DatosReciba.RowCount > 0 Then
            ' Blank kg text reaches the message box. Other text is converted to a number for this
            ' comparison, so non-numeric text throws.
            If TxtKgsRecibidos.Text <> "" AndAlso TxtKgsRecibidos.Text <> 0 And CmbCamara.Text <> "" And CmbTFruta.Text <> "" Then
                Dim LoteFolio As String = ""
                Dim digitos As Integer = 0
                FechaRec = FechaReciba.Text

                'SE INGRESA EL GRANO AGUACATE HASS PARA OBTENER EL ID EN UN SELECT
                Producto = "AGUACATE HASS"
                Using conexionProd As New SqlConnection
                Dim comandoProd As SqlCommand
                Dim drProd As SqlDataReader
                conexionProd.ConnectionString = conection
                conexionProd.Open()
                comandoProd = New SqlCommand("SELECT * FROM Catalogo_Productos WHERE Nombre_Producto = @Producto", conexionProd)
                comandoProd.Parameters.AddWithValue("@Producto", Producto)
                drProd = comandoProd.ExecuteReader
                ' If several rows match, IProducto takes the last row's first column. With none it
                ' keeps its previous value.
                Do While drProd.Read
                    IProducto = drProd.Item(0)
                Loop
                conexionProd.Close()
                End Using

                'se obtiene el folio para los lotes 
                Using conexion As New SqlConnection
                Dim comando As SqlCommand
                Dim dt As SqlDataReader
                conexion.ConnectionString = conection
                conexion.Open()
                comando = New SqlCommand("SELECT * FROM Detalle_RecibaBinsProceso WHERE Id_Reciba = @IdReciba and Camara <> 'NA' ORDER BY Id_RecibaBinProceso", conexion)
                comando.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
                dt = comando.ExecuteReader
                ' LoteFolio ends as column 2 of the last reception bin added; return bins (camara
                ' 'NA', "-DV1") are left out. With no rows it stays empty and numbering restarts at 1.
                Do While dt.Read
                    LoteFolio = dt.Item(2)
                Loop
                conexion.Close()
                End Using
                'se valida si lote es igual a null
                If LoteFolio <> "" Then
                    If CheckCaja.Checked = False Then
                        ' The counter is everything from character 10 (13 when CheckCaja is
                        ' checked) of the last bin id. That fits a lot text of 8 (or 11)
                        ' characters plus the dash. For example, "ABCD1234-7" gives 7, so the new
                        ' bin becomes "ABCD1234-8". A non-numeric remainder throws.
                        digitos = Mid(LoteFolio, 10)
                    Else
                        digitos = Mid(LoteFolio, 13)
                    End If
                    digitos += 1

                Else
                    'si el lote es igual a null el folio será uno
                    digitos = 1
                End If

                Dim LoteFolio2 As String
                LoteFolio2 = LblLote.Text & "-" & digitos

                ''obtener la diferencia de hora
                Dim Inicial, Final As Date
                ' Only the time of day is kept from each picker, so both values fall on the same
                ' date. An end time earlier than the start, such as across midnight, gives
                ' negative differences.
                Inicial = DTHInicio.Value.ToLongTimeString
                Final = DTHFin.Value.ToLongTimeString
                If Inicial = Final Then
                    MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                Dim diferencia As Integer

                'en horas 
                diferencia = (DateDiff(DateInterval.Hour, Inicial, Final, FirstDayOfWeek.Sunday))


                ''''''''''''''''''''''''''''''''''''
                Minutos = DateDiff(DateInterval.Minute, Inicial, Final, FirstDayOfWeek.Sunday)
                segundos = DateDiff(DateInterval.Second, Inicial, Final, FirstDayOfWeek.Sunday)
                segundosacumulados = segundosacumulados + segundos
                segundos = segundos Mod 60
                ' TimeVac joins whole minutes and leftover seconds with a dot, so it is not
                ' decimal minutes. For example, 12 min 45 s gives "12.45" and 12 min 5 s gives
                ' "12.5". The washing rate divides by the elapsed minutes instead (500 kg over
                ' 12 min 45 s is about 39.22). Equal start and end times are rejected above.
                TimeVac = Minutos & "." & segundos
                minutosacum = Minutos + minutosacum

                'modo para dar formato a los campos

                Dim horas As Integer
                horas = Math.Floor(segundosacumulados / 3600)
                Minutos = Math.Floor(((segundosacumulados - horas * 3600) / 60))
                segundos = segundosacumulados - ((horas * 3600) + (Minutos * 60))


                'ritmo de lavado: kgs recibidos entre el tiempo de vaciado
                Dim op As Decimal = Convert.ToDouble(CDec(TxtKgsRecibidos.Text)) / (DateDiff(DateInterval.Second, Inicial, Final, FirstDayOfWeek.Sunday) / 60)
                'Esta es la validacion que pondria en mi caso para convertir los valores de la hora a Decimal
                Dim HoraFin As Decimal = CDec(horas & Minutos & "." & segundos)

                'SE AGREGAN LOS DATOS EN GRID DE BINS DE PROCESO HORARIO Y SE INTRODUCEN EN LA BASE 

                Dim prevTotalProceso As String = LblTotalProceso.Text
                Dim prevKgsDif As String = LblKgsDif.Text
                Dim prevRendimiento As String = LblRendimiento.Text
                Dim filaBin As Integer = -1
                Try
                filaBin = DatosBinsProceso.Rows.Add(LoteFolio2, TxtKgsRecibidos.Text, CmbCamara.Text, CmbTFruta.Text, CmbCaracterizacion.Text, TxtDcorte.Text, TxtDFrio.Text, DTHInicio.Text, DTHFin.Text, TimeVac)
                'sumatoria de kgs recibidos + total acumulado y rendimiento del lote
                LblTotalProceso.Text = Format(CDec(TxtKgsRecibidos.Text) + CDec(LblTotalProceso.Text), "#.0000")
                ' This must run after the process total above is updated, since it reads that
                ' label. Totals are kept as "#.0000" text and read back with CDec, so zero shows
                ' as ".0000".
                LblKgsDif.Text = Format(CDec(LblAprovechados.Text) - CDec(LblTotalProceso.Text), "#.0000")
                ' Yield is processed kg as a percentage of the lot, e.g. 4500 of 6000 gives
                ' 75.0000. A zero lot total throws.
                LblRendimiento.Text = Format((CDec(LblTotalProceso.Text) * 100) / CDec(LblTotalLote.Text), "#.0000")
                LblRendimiento.Text = Format(CDec(LblRendimiento.Text), "#.0000")

                ' The grid row and labels are already changed here. If this insert or the update
                ' below throws, they are put back. The insert is committed only after the update
                ' succeeds.
                Using conexion1 As New SqlConnection()
                Dim comando1 As SqlCommand
                conexion1.ConnectionString = conection
                conexion1.Open()
                Dim transaccion As SqlTransaction = conexion1.BeginTransaction()
                ' Kgs_Bin and kgs_Restantes both get the received weight, so a new bin starts with
                ' nothing used. The other quantity columns start at 0.
                comando1 = New SqlCommand("INSERT INTO Detalle_RecibaBinsProceso(Id_Reciba, Id_BinProceso, Kgs_Bin, Kgs_Maduros, Kgs_Deshidratacion, Porcen_Deshidratacion, Estatus, Estatus2, Camara, Desecho, Basura, Verdes, Muestra, TotalLibras, TipoFruta, Caracterizacion, DiasCorte, DiasFrio, kgs_Restantes, Hora_IniVaciado, Hora_FinVaciado, Tiempo_acumulado, Ritmo_Lavado) VALUES (@IdReciba, @IdBinProceso, @KgsBin, " & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & ", @Camara, " & 0 & "," & 0 & "," & 0 & "," & 0 & ", " & 0 & ", @TipoFruta, @Caracterizacion, @DiasCorte, @DiasFrio, @KgsRestantes, @HoraIni, @HoraFin, @TiempoAcumulado, @RitmoLavado)", conexion1, transaccion)
                comando1.Parameters.AddWithValue("@IdReciba", LblFolio.Text)
                comando1.Parameters.AddWithValue("@IdBinProceso", LoteFolio2)
                comando1.Parameters.AddWithValue("@KgsBin", TxtKgsRecibidos.Text)
                comando1.Parameters.AddWithValue("@Camara", CmbCamara.Text)
                comando1.Parameters.AddWithValue("@TipoFruta", CmbTFruta.Text)
                comando1.Parameters.AddWithValue("@Caracterizacion", CmbCaracterizacion.Text)
                comando1.Parameters.AddWithValue("@DiasCorte", TxtDcorte.Text)
                comando1.Parameters.AddWithValue("@DiasFrio", TxtDFrio.Text)
                comando1.Parameters.AddWithValue("@KgsRestantes", TxtKgsRecibidos.Text)
                comando1.Parameters.AddWithValue("@HoraIni", CStr(Inicial))
                comando1.Parameters.AddWithValue("@HoraFin", CStr(Final))
                comando1.Parameters.AddWithValue("@TiempoAcumulado", TimeVac)
                comando1.Parameters.AddWithValue("@RitmoLavado", CStr(op))
                comando1.ExecuteNonQuery()


                Using conexion2 As New SqlConnection()
                Dim comando2 As SqlCommand
                conexion2.ConnectionString = conection
                conexion2.Open()
                ' Kgs_Verdes_REC receives the running process total and Kgs_Recibidos_REC the lot
                ' total, both read from the labels.
                comando2 = New SqlCommand("UPDATE Reciba" & " SET  Kgs_Recibidos_REC = @Recibidos, Kgs_Devolucion_REC = @Devolucion,  Kgs_Verdes_REC = @Verdes, Kgs_Desecho_REC = @Desecho,  Kgs_Rendimiento_REC = @Rendimiento, Kgs_Dif_REC = @Dif where Id_Reciba=@IdReciba", conexion2)
                comando2.Parameters.AddWithValue("@Recibidos", CDec(LblTotalLote.Text))
                comando2.Parameters.AddWithValue("@Devolucion", CDec(TxtNoAptos.Text))
                comando2.Parameters.AddWithValue("@Verdes", CDec(LblTotalProceso.Text))
                comando2.Parameters.AddWithValue("@Desecho", TxtDesecho.Text)
                comando2.Parameters.AddWithValue("@Rendimiento", LblRendimiento.Text)
                comando2.Parameters.AddWithValue("@Dif", LblKgsDif.Text)
                comando2.Parameters.AddWithValue("@IdReciba", CInt(LblFolio.Text))
                comando2.ExecuteNonQuery()
                conexion2.Close()
                End Using
                transaccion.Commit()
                conexion1.Close()
                End Using
                Catch
                    If filaBin >= 0 Then DatosBinsProceso.Rows.RemoveAt(filaBin)
                    LblTotalProceso.Text = prevTotalProceso
                    LblKgsDif.Text = prevKgsDif
                    LblRendimiento.Text = prevRendimiento
                    minutosacum -= DateDiff(DateInterval.Minute, Inicial, Final, FirstDayOfWeek.Sunday)
                    Throw
                End Try

                ' This is reached only when both writes succeed.
                Call FrmListadoRecepcion.consulta_RecibaAvo()

            Else
                MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
            End If
        Else
            MsgBox("informacion incompleta, favor de verificar", MsgBoxStyle.Critical)
        End If

    End Sub

End Class
