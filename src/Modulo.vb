' Holds application-wide state and helpers shared by the program's forms. Public module fields
' carry selections, flags and IDs between screens, because a module's members live for the whole
' run and any form can set or read them. A family of keystroke filters turns a typed character
' code into either its upper-cased code or 0, and the caller accepts or rejects the key from that
' result. Three header routines draw a 12-column by 6-row report header onto an Excel worksheet
' through Office interop and embed a logo picture beside it. The last group lets a borderless form
' be resized and dragged: SetDirection stores a resize cursor on the form, resizeDir reads it
' back, and ResizeForm or MoveForm then follow the mouse until the left button is released.
Imports Microsoft.VisualBasic.PowerPacks
Imports Excel = Microsoft.Office.Interop.Excel
Module Modulo

    ''' <summary>
    ''' Date fields at module level keep their values while the program runs, so a form reading them
    ''' sees whatever the last writer left; nothing in this module resets them.
    ''' </summary>
    Public referenciaDate As DateTime
    Public Fecha As DateTime

    ''' <summary>
    ''' Start and end dates and a week flag are only declared here; their defaults are
    ''' DateTime.MinValue and False until some form assigns them.
    ''' </summary>
    Public FStartDRepVigDiario As DateTime
    Public FStartDRepVigPeriodo As DateTime
    Public FEndDRepVigPeriodo As DateTime
    Public SeleccionSemana As Boolean

    '///Variable de coneccion a bd////////////////////////////////'
    Public conection As String = My.Settings.conection

    ''' <summary>
    ''' Connection strings are copied from My.Settings when the module's fields are first
    ''' initialized; later changes to the settings do not reach these fields unless they are
    ''' reassigned.
    ''' </summary>
    Public conectionCOMERCIAL As String = My.Settings.conectionCOMERCIAL
    Public conectionAGROBI As String = My.Settings.conectionAGROBI

    ''' <summary>
    ''' Declared with False and not read anywhere in this module.
    ''' </summary>
    Public bddPruebas As Boolean = False

    '///Variable de Seleccion////////////////////////////////////////////////////////////////////////////////////////}
    Public CodigoTransportista As Integer = 0
    ''' <summary>
    ''' Selection fields start as empty strings or 0, which is what a reader finds if no screen has
    ''' stored a choice yet.
    ''' </summary>
    Public codigopresentacion As String = ""
    Public Producto As String = ""
    Public IProducto As Integer = 0
    Public FamiliaAlmacen As String = ""
    Public folio As Integer = 0
    Public lote As String = ""
    Public Presentacion As String = ""
    Public referencia As String = ""
    Public referenciaInteger As Integer = 0
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////////////////////////

    '///Variables para evitar duplicidad////////
    Public BusquedaProducto As String = ""
    ''' <summary>
    ''' Being module fields, only one value of each exists at a time, shared by every open form.
    ''' </summary>
    Public BusquedaFormulario As String = ""
    '//////////////////////////////////////////

    '///Vivienda//////////////////////////
    Public Buscar As String = ""
    Public Seleccion As String = ""
    Public Guardar As String = ""
    '///////////////////////////////////

    Public STProduto As String = ""

    Public Reporte As String = ""

    '///Publicas////////////////////////////////////////////////////////////////////////////////////}
    Public PublicKilogramos As Decimal = 0.00
    ''' <summary>
    ''' Weights and the percentage are Decimal, so values such as 0.45 are held exactly rather than
    ''' as binary fractions; they persist until some form overwrites them.
    ''' </summary>
    Public PublicLibras As Decimal = 0.00
    Public PublicOnzas As Decimal = 0.00
    Public PorcentajeAguacate As Decimal = 0.00
    '////////////////////////////////////////////////////////////////////////////////////////////////
    '////Variable Ruta///////////////
    Public IPUblicRuta As Integer = 0
    ''' <summary>
    ''' Boolean flags in these sections start False and the integer IDs start 0, so a 0 ID alone
    ''' does not show whether a selection was ever made.
    ''' </summary>
    Public PbSeleccionRuta As Boolean = False
    Public PbSeleccionPCntrol As Boolean = False

    ''' <summary>
    ''' Server, database and login values sit here as literal defaults beside the settings-based
    ''' strings; no code in this module reads them.
    ''' </summary>
    Public NameServer As String = "dbsrv.example\SQLEXPRESS"
    Public NameBD As String = "BD_GalbeRen23"
    Public NameBDs As String = "BD_GalbeRen23"
    Public NameUsr As String = "sa"
    Public NamePassword As String = "<db-password>"
    '/////////////////////////////////

    Public IPUblicPControl As Integer = 0

    '////Variable Selección Ruta////////////////////////
    Public IPUblicSelRuta As Integer = 0
    Public PbSeleccionSelRuta As Boolean = False
    '//////////////////////////////////////////////////

    '////Variable Selección Verificación///////////////
    Public IPUblicSelVig As Integer = 0
    Public PbSeleccionSelVig As Boolean = False
    '///////////////////////////////////////////////

    '///////////Proveedor/////////////
    Public PbSeleccionProveedor As Boolean = False
    Public PbSeleccionProveedorAct As Boolean = False
    Public PbIDProveedorAct As Integer = 0
    '////////////////////////////////

    '////////////Accesos Al Sistema////////////////////
    Public PbRegAcceso As Boolean = False
    Public PIDAccesoTrabajador As Integer = 0
    Public PbISelVFrecuente As Integer = 0
    '/////////////////////////////////////////////////

    '///Variable de seleccion Trabajador USR///
    Public PbISelTRabajadorUSR As Integer = 0
    Public PbSeleccionTrabajadorUSR As Boolean = False
    '///////////////////////////////////////

    '////////////Trabajador///////
    Public PbSeleccionTrabajador As Boolean = False
    Public PbISelTRabajador As Integer = 0
    '/////////////////////////////

    '//////Banderas################################################################
    Public BanderaABierto As Boolean = False
    '///Folios////////////////////////////////////////////////////////////////////

    '///ID////////////
    Public PIDTransportista As Integer = 0
    '///////////////
    '///Fecha Servicios////////////////////////////////
    Public PBISemana As Integer = 0
    Public PBIPeriodo As Integer = 0
    '//////////////////////////////////////////////////
    Public PbId As Integer = 0

    ''' <summary>
    ''' Returns a Boolean boxed in Object, True when any form in My.Application.OpenForms has the
    ''' same trimmed Name as Myform. It matches by Name, not by reference, so a new, unshown
    ''' instance of a form type with the same Name counts as open when an earlier instance is still
    ''' showing.
    ''' </summary>
    Function EstaAbierto(ByVal Myform As Form) As Object 'No importa si regresa un numero o un texto en este caso regresa un valor BOOLEANO usamos object 
        Dim aux As Form
        Dim objeto As Boolean
        'utilizaremos esta variable objeto para saber si la forma esta  abierta 
        objeto = False
        '“for each” 
        For Each aux In My.Application.OpenForms
            ' el name deja espacios en bla,bla enseguida del nombre etonces usamos un Trim y sin espacios comparamos 
            If Trim(aux.Name) = Trim(Myform.Name) Then
                'mientras recorre buscando si el nombre coincide YES
                objeto = True
            End If

        Next
        ' The loop does not stop at the first match, but the result is the same: True if any name
        ' matched, and False when no forms are open or none matched.
        Return objeto
    End Function

    '////Funcion para la validacion de grid data///////////////////////////////////////////////////////////////////////////
    Function Texto(ByVal KeyAscii As Integer) As Integer
        ' Every filter follows this pattern: upper-case the character, look it up in an allowed
        ' list with InStr, and return the upper-cased code or 0. For example, "a" (97) becomes "A"
        ' (65), which is in the list, so 65 is returned and the caller receives the upper-case
        ' letter. Backspace (8) is not in the list, so it first gives 0, and the checks below then
        ' restore it to 8.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        ' This list adds digits and a wide set of punctuation to the letters, including accented
        ' vowels and Ñ; any character not listed, such as a single quote, yields 0.
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ1234567890-_#.,:!¡?¿$%/()=@<>;°+", Chr(KeyAscii)) = 0 Then
            Texto = 0
        Else
            Texto = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then Texto = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then Texto = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then Texto = KeyAscii
        '//comillas
        If KeyAscii = 34 Then Texto = KeyAscii

    End Function

    ''' <summary>
    ''' Accepts only letters, accented vowels and Ñ, plus the backspace, Enter, space and
    ''' double-quote codes restored below; "5" (53) returns 0.
    ''' </summary>
    Function Letras(ByVal KeyAscii As Integer) As Integer
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ", Chr(KeyAscii)) = 0 Then
            Letras = 0
        Else
            Letras = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then Letras = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then Letras = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then Letras = KeyAscii
        '//comillas
        If KeyAscii = 34 Then Letras = KeyAscii

    End Function

    'Filtro para Numeros y Letras
    Function LetrasNumeros(ByVal KeyAscii As Integer) As Integer
        ' Same as Letras but also allows digits; punctuation such as "-" returns 0.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ1234567890", Chr(KeyAscii)) = 0 Then
            LetrasNumeros = 0
        Else
            LetrasNumeros = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then LetrasNumeros = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then LetrasNumeros = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then LetrasNumeros = KeyAscii
        '//comillas
        If KeyAscii = 34 Then LetrasNumeros = KeyAscii
    End Function

    '//Filtro letras Domicilio
    Function LetrasDomicilio(ByVal KeyAscii As Integer) As Integer
        ' Letters and digits plus "#", "." and "/"; for example "#" (35) is kept and "-" is
        ' rejected.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ1234567890#./", Chr(KeyAscii)) = 0 Then
            LetrasDomicilio = 0
        Else
            LetrasDomicilio = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then LetrasDomicilio = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then LetrasDomicilio = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then LetrasDomicilio = KeyAscii
        '//comillas
        If KeyAscii = 34 Then LetrasDomicilio = KeyAscii
    End Function

    '///Filtro RFC
    Function LetrasRFC(ByVal KeyAscii As Integer) As Integer
        ' Letters, digits and "-" only, with the usual backspace, Enter, space and quote
        ' exceptions below.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ1234567890-", Chr(KeyAscii)) = 0 Then
            LetrasRFC = 0
        Else
            LetrasRFC = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then LetrasRFC = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then LetrasRFC = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then LetrasRFC = KeyAscii
        '//comillas
        If KeyAscii = 34 Then LetrasRFC = KeyAscii
    End Function

    '//Filtro Numeros
    Function Numeros(ByVal KeyAscii As Integer) As Integer
        ' Digits only. Unlike the letter filters, this one has no double-quote exception, so code
        ' 34 returns 0 while backspace, Enter and space are still let through. Each key is judged
        ' alone, without looking at text already typed.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        'Acepta solo valores numéricos 
        If InStr("1234567890", Chr(KeyAscii)) = 0 Then
            Numeros = 0
        Else
            Numeros = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then Numeros = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then Numeros = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then Numeros = KeyAscii
    End Function

    '//Filtro de telefonos
    Function LetrasTelefono(ByVal KeyAscii As Integer) As Integer
        ' Digits and "-" plus backspace, Enter and space; letters and "." return 0.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        'Acepta solo valores numéricos 
        If InStr("1234567890-", Chr(KeyAscii)) = 0 Then
            LetrasTelefono = 0
        Else
            LetrasTelefono = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then LetrasTelefono = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then LetrasTelefono = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then LetrasTelefono = KeyAscii
    End Function

    '//Filtro de los Numeros con decimales
    Function NumerosDecimales(ByVal KeyAscii As Integer) As Integer
        ' Digits and "." plus backspace, Enter and space. Each keystroke is judged on its own, so
        ' the function does not look at the value built so far.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        'Acepta solo valores numéricos 
        If InStr("1234567890.", Chr(KeyAscii)) = 0 Then
            NumerosDecimales = 0
        Else
            NumerosDecimales = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then NumerosDecimales = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then NumerosDecimales = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then NumerosDecimales = KeyAscii
    End Function

    '//Sin caracteres
    Function SinCaracteres(ByVal KeyAscii As Integer) As Integer
        ' Unlike every other filter, this one has no backspace, Enter, space or quote exceptions,
        ' so the InStr test alone decides the result.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("", Chr(KeyAscii)) = 0 Then
            SinCaracteres = 0
        Else
            SinCaracteres = KeyAscii
        End If
    End Function

    '//Numeros con signos
    Function NumerosTemperatura(ByVal KeyAscii As Integer) As Integer
        ' Digits, "." and "-" plus backspace, Enter and space, which lets a signed decimal like
        ' -4.5 be typed one key at a time.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        'Acepta solo valores numéricos 
        If InStr("1234567890.-", Chr(KeyAscii)) = 0 Then
            NumerosTemperatura = 0
        Else
            NumerosTemperatura = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then NumerosTemperatura = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then NumerosTemperatura = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then NumerosTemperatura = KeyAscii
    End Function

    ''' <summary>
    ''' Letters, digits and "_", "-", ".", "@", "/" plus the four exceptions below. The upper-casing
    ''' means an entered address comes back in capitals.
    ''' </summary>
    Function LetrasCorreo(ByVal KeyAscii As Integer) As Integer
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If InStr("ABCDEFGHIJKLMNÑOPQRSTUVWXYZÁÉÍÓÚ1234567890_-.@/", Chr(KeyAscii)) = 0 Then
            LetrasCorreo = 0
        Else
            LetrasCorreo = KeyAscii
        End If
        '//Aceptamos caracteres
        If KeyAscii = 8 Then LetrasCorreo = KeyAscii
        '//Nueva linea del enter
        If KeyAscii = 13 Then LetrasCorreo = KeyAscii
        '//Espacio 
        If KeyAscii = 32 Then LetrasCorreo = KeyAscii
        '//comillas
        If KeyAscii = 34 Then LetrasCorreo = KeyAscii
    End Function

    ''' <summary>
    ''' Draws a header block on rows 2 to 7 from column Columna to Columna+11. With Columna = 1 that
    ''' is A2:L7: A2:B7 is merged as the logo area, C2:L3 holds the title, C4:H5 holds the quoted
    ''' Registro, I4:L5 holds a two-line address, and row 6 has labels over row 7's values in
    ''' two-column pairs. Hoja.Name is set first, and Excel raises an error if the name is invalid
    ''' or already used in the workbook.
    ''' </summary>
    Sub Encabezado_SGCI(ByVal Hoja As Excel.Worksheet, ByVal NombreHoja As String, Columna As Integer, ByVal Registro As String, ByVal NoRegistro As String, ByVal FechaEmi As String, ByVal Version As String, ByVal Departamento As String, PaginaActual As Integer, TotalPaginas As Integer, Left As Integer, Top As Integer)
        Dim Fila As Integer = 2
        '////**Encabezado del reporte**////
        Hoja.Name = NombreHoja
        'Le ponemos un nombre a la hoja 
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Font.Name = "Arial Narrow"
        ' Font and centering are applied to the whole 6x12 block before any merge, so every merged
        ' area created below inherits them.
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Each area is merged before its Value is written. A merged range receives the value once
        ' in its top-left cell, while an unmerged multi-cell range would repeat it in every cell.
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 1)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Value = "EMPRESA EJEMPLO S.A.P.I. DE C.V."
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Bold = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Italic = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Size = 20
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Interior.Color = RGB(0, 102, 0)
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Merge()
        ' Registro is wrapped in literal double quotes: an input of ABC is shown with quote marks
        ' around it.
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Value = """" & Registro & """"
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Font.Size = 16
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Value = "Calle Ejemplo No. 100 Col. Centro" & vbLf & "C.P. 00000 Ciudad Ejemplo, Mex."
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Font.Size = 10
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 3)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 3)).Value = "°N Registro"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 3)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 4), Hoja.Cells(Fila + 4, Columna + 5)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 4), Hoja.Cells(Fila + 4, Columna + 5)).Value = "Fecha de emisión"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 4), Hoja.Cells(Fila + 4, Columna + 5)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 6), Hoja.Cells(Fila + 4, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 6), Hoja.Cells(Fila + 4, Columna + 7)).Value = "Versión"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 6), Hoja.Cells(Fila + 4, Columna + 7)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Value = "Departamento/área"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Value = "Página"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 11)).Font.Bold = True

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 3)).Merge()
        ' The leading apostrophe makes Excel store the value as text, so inputs such as 007 or a
        ' date string are shown as typed instead of being converted to a number or date.
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 3)).Value = "'" & NoRegistro
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 3)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 4), Hoja.Cells(Fila + 5, Columna + 5)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 4), Hoja.Cells(Fila + 5, Columna + 5)).Value = "'" & FechaEmi
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 4), Hoja.Cells(Fila + 5, Columna + 5)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 6), Hoja.Cells(Fila + 5, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 6), Hoja.Cells(Fila + 5, Columna + 7)).Value = "'" & Version
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 6), Hoja.Cells(Fila + 5, Columna + 7)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Value = Departamento
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Merge()
        ' The page cell combines the two integers into text, for example 2 and 5 give "2 de 5".
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Value = PaginaActual & " de " & TotalPaginas
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Font.Size = 10

        ' Borders and wrapping are set last over the full block, so they cover the merged areas
        ' made above.
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Borders.LineStyle = Excel.XlLineStyle.xlDouble
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).WrapText = True

        ' The picture is embedded rather than linked (msoFalse, then msoCTrue), placed at the
        ' caller's Left and Top in points, and sized 112 by 73.08 points. AddPicture raises an
        ' error if the image file cannot be read.
        Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, Left, Top, 112, 73.08)

    End Sub

    ''' <summary>
    ''' A second header layout that uses the same 6x12 block. It shows Registro unquoted across
    ''' Columna+2 to Columna+9, puts a code box in the last two columns, and gives four label/value
    ''' pairs (issue date, last revision, version, page) with blue-filled, white-text labels.
    ''' Borders are thick continuous lines, and the logo shape is given a fixed name.
    ''' </summary>
    Sub Encabezado_SGCI_V2(ByVal Hoja As Excel.Worksheet, ByVal NombreHoja As String, Columna As Integer, ByVal Registro As String, ByVal Codigo As String, ByVal FechaEmi As String, ByVal UltRevision As String, ByVal Version As String, PaginaActual As Integer, TotalPaginas As Integer, Left As Integer, Top As Integer)
        Dim Fila As Integer = 2
        '////**Encabezado del reporte**////
        Hoja.Name = NombreHoja
        'Le ponemos un nombre a la hoja 
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Font.Name = "Arial Narrow"
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 1)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Value = "EMPRESA EJEMPLO S.A.P.I. DE C.V."
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Bold = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Italic = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Size = 20
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Interior.Color = RGB(31, 78, 121)
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        ' Registro spans eight columns here, because the address box of the first layout is
        ' replaced by the narrower code box.
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 9)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 9)).Value = Registro
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 9)).Font.Size = 16
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 9)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 10), Hoja.Cells(Fila + 3, Columna + 11)).Merge()
        ' vbCrLf puts the code on a second line inside the wrapped merged cell.
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 10), Hoja.Cells(Fila + 3, Columna + 11)).Value = "CÓDIGO:" & vbCrLf & Codigo
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 10), Hoja.Cells(Fila + 3, Columna + 11)).Font.Size = 10
        ' Characters(1, 8) bolds the first eight characters: the seven of "CÓDIGO:" plus the
        ' carriage return that follows. The code text itself stays normal weight.
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 10), Hoja.Cells(Fila + 3, Columna + 11)).Characters(1, 8).Font.Bold = True
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 10), Hoja.Cells(Fila + 3, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 4)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 4)).Value = "Fecha de Emisión:"
        ' ColorIndex 2 is white in Excel's default palette, giving white text on the blue label
        ' fill.
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 4)).Interior.Color = RGB(31, 78, 121)
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 4)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 4)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 5), Hoja.Cells(Fila + 4, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 5), Hoja.Cells(Fila + 4, Columna + 7)).Value = "Última Revisión:"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 5), Hoja.Cells(Fila + 4, Columna + 7)).Interior.Color = RGB(31, 78, 121)
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 5), Hoja.Cells(Fila + 4, Columna + 7)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 5), Hoja.Cells(Fila + 4, Columna + 7)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Value = "Núm. de Versión:"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Interior.Color = RGB(31, 78, 121)
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 4, Columna + 9)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Value = "Página"
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Interior.Color = RGB(31, 78, 121)
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 10), Hoja.Cells(Fila + 4, Columna + 11)).Font.Size = 10

        ' Bold is applied to the whole label row after each label is filled, so every label ends
        ' up bold.
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 4, Columna + 11)).Font.Bold = True

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 4)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 4)).Value = "'" & FechaEmi
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 2), Hoja.Cells(Fila + 5, Columna + 4)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 5), Hoja.Cells(Fila + 5, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 5), Hoja.Cells(Fila + 5, Columna + 7)).Value = "'" & UltRevision
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 5), Hoja.Cells(Fila + 5, Columna + 7)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Value = "'" & Version
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 8), Hoja.Cells(Fila + 5, Columna + 9)).Font.Size = 10

        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Value = PaginaActual & " de " & TotalPaginas
        Hoja.Range(Hoja.Cells(Fila + 5, Columna + 10), Hoja.Cells(Fila + 5, Columna + 11)).Font.Size = 10

        ' LineStyle is set before Weight; both apply to every border of every cell in the block.
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Borders.Weight = Excel.XlBorderWeight.xlThick
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).WrapText = True

        Dim LogotipoHoja As Microsoft.Office.Interop.Excel.Shape
        ' The shape returned by AddPicture is kept so it can be renamed. Adding a second header to
        ' the same sheet would give another shape the same name.
        LogotipoHoja = Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, Left, Top, 112, 73.08)
        LogotipoHoja.Name = "LogoEmpresa"

    End Sub

    ''' <summary>
    ''' A simpler header layout for annexes. It has the same title band and logo area, the annex
    ''' name beside the address, and the department and a "Página: x de y" text filling the lower
    ''' two rows. Vertical centering is applied to the whole block at the end rather than area by
    ''' area.
    ''' </summary>
    Sub Encabezado_SGCI_Anexos(ByVal Hoja As Excel.Worksheet, ByVal NombreHoja As String, Columna As Integer, ByVal Nombre_anexo As String, ByVal Departamento As String, PaginaActual As Integer, TotalPaginas As Integer, Left As Integer, Top As Integer)
        Dim Fila As Integer = 2
        '////**Encabezado del reporte**////
        Hoja.Name = NombreHoja
        'Le ponemos un nombre a la hoja 

        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Font.Name = "Arial Narrow"
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Cells.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 1)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Value = "EMPRESA EJEMPLO S.A.P.I. DE C.V."
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Bold = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Italic = True
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.Size = 20
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Interior.Color = RGB(0, 102, 0)
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).Font.ColorIndex = 2
        Hoja.Range(Hoja.Cells(Fila, Columna + 2), Hoja.Cells(Fila + 1, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Value = Nombre_anexo
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).Font.Size = 16
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 2), Hoja.Cells(Fila + 3, Columna + 7)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Value = "Calle Ejemplo No. 100 Col. Centro" & vbLf & "C.P. 00000 Ciudad Ejemplo, Mex."
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).Font.Size = 11
        Hoja.Range(Hoja.Cells(Fila + 2, Columna + 8), Hoja.Cells(Fila + 3, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        ' Departamento spans two rows and six columns (Columna+2 to Columna+7) here, instead of
        ' the single label/value cells of the first layout.
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 5, Columna + 7)).Merge()
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 5, Columna + 7)).Value = Departamento
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 2), Hoja.Cells(Fila + 5, Columna + 7)).Font.Size = 11

        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 5, Columna + 11)).Merge()
        ' Includes a "Página: " prefix, so 1 and 3 show as "Página: 1 de 3".
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 5, Columna + 11)).Value = "Página: " & PaginaActual & " de " & TotalPaginas
        Hoja.Range(Hoja.Cells(Fila + 4, Columna + 8), Hoja.Cells(Fila + 5, Columna + 11)).Font.Size = 11

        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).Borders.LineStyle = Excel.XlLineStyle.xlDouble
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).WrapText = True
        ' Setting vertical centering over the full block after the merges centers every area,
        ' including the department and page boxes.
        Hoja.Range(Hoja.Cells(Fila, Columna), Hoja.Cells(Fila + 5, Columna + 11)).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        ' Same embedded logo and size as the first layout, but the shape is left with Excel's
        ' default name.
        Hoja.Shapes.AddPicture("C:\WallsBrarotra\GalbeRen-logo.png", Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, Left, Top, 112, 73.08)

    End Sub

    '///Mover y redimensionar la ventana sin bordes con el mouse (FrmMenu2)////////////////'
    Public Function resizeDir(ByVal frm As Form) As Cursor
        ' Returns the cursor most recently set by SetDirection. ResizeForm uses it as the
        ' direction argument, so SetDirection must have run while the mouse was over the form.
        Return frm.Cursor
    End Function

    ''' <summary>
    ''' Chooses a resize cursor from where the mouse sits in a band b = 6 pixels wide along the
    ''' client edges. For an 800x600 client area, a point at (3, 598) is within 6 of the left edge
    ''' and at or past 594 from the top, so both izq and abj are True and the cursor becomes
    ''' SizeNESW.
    ''' </summary>
    Public Sub SetDirection(ByVal frm As Form)
        Dim p As Point = frm.PointToClient(Control.MousePosition), b As Integer = 6
        Dim izq As Boolean = p.X <= b, der As Boolean = p.X >= frm.ClientSize.Width - b
        Dim arr As Boolean = p.Y <= b, abj As Boolean = p.Y >= frm.ClientSize.Height - b
        ' A maximized form always gets the default cursor, which makes ResizeForm exit
        ' immediately.
        If frm.WindowState = FormWindowState.Maximized Then
            frm.Cursor = Cursors.Default
        ElseIf (izq And arr) Or (der And abj) Then
            frm.Cursor = Cursors.SizeNWSE
        ElseIf (der And arr) Or (izq And abj) Then
            frm.Cursor = Cursors.SizeNESW
        ElseIf izq Or der Then
            frm.Cursor = Cursors.SizeWE
        ElseIf arr Or abj Then
            frm.Cursor = Cursors.SizeNS
        Else
            frm.Cursor = Cursors.Default
        End If
        ' Cursor.Current updates the displayed cursor at once instead of waiting for the next
        ' mouse move.
        Cursor.Current = frm.Cursor
    End Sub

    ''' <summary>
    ''' Resizes frm while the left mouse button is held, polling the mouse in a loop. dir only
    ''' chooses whether width, height or both may change, by identity comparison with the Cursors
    ''' values. Which edge moves depends on the client half in which the drag started.
    ''' </summary>
    Public Sub ResizeForm(ByVal frm As Form, ByVal dir As Cursor)
        ' The default cursor means the mouse was not on an edge, or the form is maximized, so no
        ' resize takes place.
        If dir Is Cursors.Default Then Exit Sub
        Dim p0 As Point = Control.MousePosition, r0 As Rectangle = frm.Bounds
        Dim rel As Point = frm.PointToClient(p0)
        ' The side is taken from the starting point: for an 800-wide client area, a start at x =
        ' 795 gives izq = False, so the right edge follows the mouse.
        Dim izq As Boolean = rel.X < frm.ClientSize.Width \ 2, arr As Boolean = rel.Y < frm.ClientSize.Height \ 2
        ' SizeNS blocks width changes and SizeWE blocks height changes; the two diagonal cursors
        ' allow both.
        Dim horiz As Boolean = dir IsNot Cursors.SizeNS, vert As Boolean = dir IsNot Cursors.SizeWE
        Do While Control.MouseButtons = MouseButtons.Left
            Dim dx As Integer = Control.MousePosition.X - p0.X, dy As Integer = Control.MousePosition.Y - p0.Y
            ' Each pass starts again from the original bounds r0 and the total offset since the
            ' press, so rounding never accumulates across passes.
            Dim r As Rectangle = r0
            If horiz Then
                ' Moving the left edge shifts X and shrinks Width by the same dx, keeping the
                ' right edge fixed: with X = 100 and Width = 800, dx = -50 gives X = 50 and Width
                ' = 850, so the right edge stays at 900.
                If izq Then r.X += dx : r.Width -= dx Else r.Width += dx
            End If
            If vert Then
                If arr Then r.Y += dy : r.Height -= dy Else r.Height += dy
            End If
            ' New bounds are applied only if both sizes are at least MinimumSize. A drag that
            ' would go below it leaves the last accepted size until the mouse comes back.
            If r.Width >= frm.MinimumSize.Width And r.Height >= frm.MinimumSize.Height Then frm.Bounds = r
            ' DoEvents lets the form repaint and the mouse state update. The call still blocks the
            ' caller until the button is released.
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Drags frm by adding the mouse's total offset since the press to the form's starting
    ''' Location, for as long as the left button is held.
    ''' </summary>
    Public Sub MoveForm(ByVal frm As Form)
        Dim p0 As Point = Control.MousePosition, l0 As Point = frm.Location
        ' A maximized form is not moved. The start position and location are captured before this
        ' check, but they are unused in that case.
        If frm.WindowState = FormWindowState.Maximized Then Exit Sub
        Do While Control.MouseButtons = MouseButtons.Left
            ' For a start location of (200, 150), with the mouse 30 right and 10 up from where it
            ' was pressed, the form moves to (230, 140).
            frm.Location = New Point(l0.X + Control.MousePosition.X - p0.X, l0.Y + Control.MousePosition.Y - p0.Y)
            Application.DoEvents()
        Loop
    End Sub

End Module
