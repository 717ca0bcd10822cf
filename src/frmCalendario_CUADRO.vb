' Draws a knockout or play-off bracket for the active competition inside PicCuadro, one column of
' text boxes per phase, and lets the user drag a row from the dgvEquipos list onto a name box to
' write that team or player into the matching Calendario or CalendarioDavis row.
' Inicializar_Carga_Formulario is the entry point: it removes the boxes built last time, rebuilds
' them with Rellenar_Cuadros_Eliminatorias or Rellenar_Cuadros_PlayOff, decides whether the player
' list is shown, and then runs Comprobar_Cuadro_Tenis. The fill routines set the shared globals
' iNumeroFases, iNumeroClasi, T_FASES_CLASI and T_FASES_CODIGO. Unload_Cajas_Texto and the bracket
' checks read those globals afterwards, so the fill must run before them. Phase 1 is always the
' row with the highest CodFase, and it is drawn in the leftmost column.
Imports System.Data.Odbc
Public Class frmCalendario_CUADRO
    ''' <summary>
    ''' Name boxes indexed as (phase, match Orden, side), where side 1 is the home entrant (Loc) and
    ''' side 2 the away entrant (Vis). Each Tag holds "phase,orden,side", and the drop handler
    ''' parses it back into these three indexes.
    ''' </summary>
    Dim txtCuadro_NOM(5, 1, 1) As TextBox
    ''' <summary>
    ''' Hidden boxes that sit at the same position as the name boxes and have the same indexes. Each
    ''' holds "id,country" for an entrant that has a positive id, and is empty otherwise.
    ''' </summary>
    Dim txtCuadro_IDS(5, 1, 1) As TextBox
    ''' <summary>
    ''' One narrow box per (phase, match Orden) on the left of each match. Its text is "Orden
    ''' ,idCal", and Actualizar_Cuadro_Calendario splits that text on the comma to find the calendar
    ''' row it must update.
    ''' </summary>
    Dim txtCuadro_ORD(5, 1) As TextBox
    Dim indiceCuadro As String
    ''' <summary>
    ''' Row index in dgvEquipos that was under the mouse when the last drag started, and it is read
    ''' when the drop lands. It is also stored when the click hits no row (-1), but in that case no
    ''' drag is started.
    ''' </summary>
    Dim indDGV As Short

    ''' <summary>
    ''' Moves the form to the top-left corner and builds the column headers of the player grid; the
    ''' bracket itself is built later, by Inicializar_Carga_Formulario.
    ''' </summary>
    Private Sub frmCalendario_CUADRO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' COLOCAR EL FORMULARIO ARRIBA Y A LA IZQ 
        Me.Top = 0
        Me.Left = 0

        ' DISEÑAR LA CABECERA DEL DATAGRID 
        Modulos_Calendario.Cargar_Deportistas_DataGrid_Cabeceras(dgvEquipos)

        ' The search box gets focus only when sCompe_ACTIVA has a value, so the user can type a
        ' name at once.
        If sCompe_ACTIVA <> "" Then
            txtBuscar.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole bracket screen for the current competition. bMensaje is passed to
    ''' Comprobar_Cuadro_Tenis and only decides whether a success message is shown when the bracket
    ''' passes the check.
    ''' </summary>
    Public Sub Inicializar_Carga_Formulario(Optional ByVal bMensaje As Boolean = False)
        Dim ComprobarClasi As Boolean = False

        ' The listed racket and combat sports always get a bracket. For any other sport, the
        ' chkOndenOctavos cell of the selected competition row in frmCalendario decides: a value
        ' of 1 draws the bracket, and anything else hides both the bracket column and the player
        ' list.
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                ComprobarClasi = True
            Case Else
                If frmCalendario.dgvCompe.Item("chkOndenOctavos", iRowCompe).Value = 1 Then        ' OTROS DEPORTES , NOS PASAN EL PARAMETRO (0,1), SEGUN LO NECESIOTEMOS
                    ComprobarClasi = True
                Else
                    ComprobarClasi = False
                End If
        End Select

        If ComprobarClasi = True Then
            If ComprobarClasi = True Then
                ' The old boxes must be removed before a fill routine runs, because the fill
                ' routines clear T_FASES_CLASI and reset iNumeroFases, which are the values
                ' Unload_Cajas_Texto uses to find the controls to remove.
                Unload_Cajas_Texto()
                ' Knockout and Davis Cup competitions use the eliminatorias builder; play-offs use
                ' the play-off builder. For any other iTipoCompe no boxes are built, but the
                ' visibility logic and the check below still run.
                Select Case iTipoCompe
                    Case TIPO_ELIMINATORIAS, TIPO_COPADAVIS      ' ELIMINATORIAS DIRECTAS. DAVIS
                        Rellenar_Cuadros_Eliminatorias()
                    Case TIPO_PLAYOFF      ' PLAYOFF
                        Rellenar_Cuadros_PlayOff()
                End Select

                ' SI DEBEMOS DE VER LA LISTA DE JUGADORES 
                GrupoJug.Visible = True
                PicCuadro.Left = GrupoJug.Left + GrupoJug.Width

                ' COMPROBAR SI TENEMOS LA LISTA DE VISIBLE O NO. SI YA HAY JUGADORES EN EL CUADRO
                Select Case iDivisionCompe
                    Case 1          ' INDIVIDUAL
                        Comprobar_Primera_Ronda()

                    Case 2          ' MULTIPLES
                        btnAbrirGrupo.Visible = False
                        btnCerrarGrupo.Visible = False
                        GrupoJug.Visible = False
                        PicCuadro.Left = GrupoJug.Left
                End Select

                ' COMPROBAR EL CUADRO DE ELIMINATORIAS 
                Comprobar_Cuadro_Tenis(bMensaje)
            End If
        Else
            GrupoJug.Visible = False                ' NO SE VEN LOS JUGADORES 
            PicCuadro.Left = GrupoJug.Left          ' MOVEMOS EL CUADRO HACIA LA IZQ
        End If

        ' The player grid is loaded for every sport except the cycling, motor and rally codes,
        ' even when no bracket is drawn.
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
            Case Else
                Cargar_Deportistas_DataGrid(dgvEquipos)
        End Select
    End Sub

    ''' <summary>
    ''' Reads the phases of iCompe_ACTIVA, picks a background image by the size of the first phase,
    ''' and then creates three kinds of boxes for every match in every phase, laid out in columns
    ''' from left to right. Matches are loaded from CalendarioDavis for Davis Cup and from
    ''' Calendario otherwise, and only rows with PuestoFinal 0 or 1 are kept.
    ''' </summary>
    Public Sub Rellenar_Cuadros_Eliminatorias()
        Dim Tabla_Fases As DataTable
        Dim Tabla_Juegos As DataTable
        Dim x As Integer
        Dim y As Integer
        Dim sSQL As String
        Dim iFil As Integer
        Dim iJ As Integer

        ' LLENAMOS LAS DIMENSIONES DE LOS ARRAYS 
        ' LAS FASES QUE TIENE
        For iFil = 1 To 10
            ' Both global arrays are cleared for slots 1 to 10, so any phase slot that this
            ' competition does not use reads as 0 afterwards. A competition with more than 10
            ' phases would overflow these slots.
            T_FASES_CLASI(iFil) = 0
            T_FASES_CODIGO(iFil) = 0
        Next iFil

        ' MONTAMOS LA SQL 
        sSQL = "SELECT * FROM CompeticionesFases"
        ' Phases with TFases 3 are skipped. Sorting by CodFase DESC makes row 0 the first round,
        ' which becomes phase 1 and the leftmost column.
        sSQL = sSQL & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sSQL = sSQL & "   AND TFases NOT IN (3)"
        sSQL = sSQL & " ORDER BY CodFase DESC"
        Tabla_Fases = New DataTable
        Try
            Dim da_Fases As New OdbcDataAdapter(sSQL, odbcMysql)
            da_Fases.Fill(Tabla_Fases)
            da_Fases.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSQL & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        ' COMPRIMIMOS EL ARRAY T_FASES_CLASI(I)
        If Tabla_Fases.Rows.Count = 0 Then
            ' If the competition has no phases, nothing is built, and iNumeroFases and the box
            ' arrays keep the values from the previous load.
            Tabla_Fases = Nothing
            Exit Sub
        Else
            ' iNumeroFases counts the phases that were read, and T_FASES_* are filled in order
            ' from index 1. iNumeroClasi takes the Puesto of the first phase and becomes the upper
            ' bound of the Orden index in every column. Because of that, no phase can hold an
            ' Orden larger than the first phase's Puesto.
            iNumeroFases = 0
            For iFil = 0 To Tabla_Fases.Rows.Count - 1
                If iNumeroFases = 0 Then
                    iNumeroClasi = Tabla_Fases.Rows(iFil)("Puesto")
                End If
                iNumeroFases = iNumeroFases + 1
                T_FASES_CLASI(iNumeroFases) = Tabla_Fases.Rows(iFil)("Puesto")
                T_FASES_CODIGO(iNumeroFases) = Tabla_Fases.Rows(iFil)("CodFase")
            Next iFil
        End If
        ' LIMPIAMOS LA HOJA DE TRABAJO 
        Select Case T_FASES_CLASI(1)
            ' Only the sizes 8, 16, 32 and 64 have a background image. For 32 and 64 the scroll
            ' range is also raised. For any other size the player list is hidden, and the picture
            ' box keeps whatever image it already had.
            Case 8
                PicCuadro.Image = PictureBox08.Image
            Case 16
                PicCuadro.Image = PictureBox16.Image
            Case 32
                PicCuadro.Image = PictureBox32.Image
                VScrollBar1.Maximum = 17
            Case 64
                PicCuadro.Image = PictureBox64.Image
                VScrollBar1.Maximum = 33
            Case Else
                GrupoJug.Visible = False
        End Select
        ' The scroll position and the picture box are reset to the top, so a bracket drawn earlier
        ' at a scrolled offset is not drawn shifted.
        VScrollBar1.Value = 0
        PicCuadro.Top = VScrollBar1.Top

        ' LLENAMOS LAS DIMENSIONES DE LOS ARRAYS 
        ' LAS FASES QUE TIENE
        ReDim txtCuadro_NOM(iNumeroFases, iNumeroClasi, 2)          ' CUADROS DE TEXTO DE LOS NOMBRES
        ' ReDim without Preserve discards the previous arrays, so the controls from the last load
        ' must already have been removed from PicCuadro by Unload_Cajas_Texto. Each side dimension
        ' is sized 0..2, but only indexes 1 and 2 are used.
        ReDim txtCuadro_IDS(iNumeroFases, iNumeroClasi, 2)          ' CUADROS DE TEXTO DE LOS IDS DE LOS TENISTAS 
        ReDim txtCuadro_ORD(iNumeroFases, iNumeroClasi)             ' CUADROS DE TEXTO DONDE SE VA EL NUMERO

        ' CREAMOS LOS CUADRADOS EN LA HOJA DE TRABAJO . CALCULAMOS LA ALTURA 
        ' RECORREMOS LAS FASES QUE TIENE ACTIVO G,O,B,F

        ' ==== CALCULAMOS LA ALTURA DE CADA BLOQUE (LA ALTURA TOTAL DE LA HOJA DE TRABAJO ) ===============================================================================
        Dim iFas As Short
        Dim iFAltura As Short
        Dim iCuad_TOP As Short
        Dim iCuad_LEFT As Short
        Dim iEspacioParejas As Short
        Dim iAnchoCasillas As Short
        Dim iAltoCasillas As Short

        Dim iParejaPlayOff As Boolean

        iFas = 0            ' FASE ACTIVA 
        iCuad_TOP = 0
        iCuad_LEFT = 0
        ' iFAltura is the extra gap added after every second first-phase match. iEspacioParejas is
        ' the horizontal gap between columns, and each column also has the 20-pixel order box on
        ' its left.
        iFAltura = 6        ' altura del cuadrado amarillo 
        iEspacioParejas = 10
        ' The width left after the gaps and order boxes is shared equally among the phases. For
        ' example, with PicCuadro 1000 wide and 4 phases: (1000 - 5 - 30 - 80) / 4 = 221.25, which
        ' is stored in a Short as 221.
        iAnchoCasillas = (PicCuadro.Width - 5 - ((iNumeroFases - 1) * iEspacioParejas) - (iNumeroFases * 20)) / iNumeroFases
        iAltoCasillas = 20

        ' Phases are taken in the same order as the T_FASES arrays, so iFas here matches the index
        ' used in T_FASES_CODIGO and in the first dimension of the box arrays.
        For x = 0 To Tabla_Fases.Rows.Count - 1
            iJ = 0

            iFas = iFas + 1
            Select Case iTipoCompe
                Case TIPO_COPADAVIS
                    sSQL = "SELECT * FROM CalendarioDavis"
                Case Else
                    sSQL = "SELECT * FROM Calendario"
            End Select
            sSQL = sSQL & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sSQL = sSQL & "   AND CodFase = " & Trim(Tabla_Fases.Rows(x)("CodFase"))
            sSQL = sSQL & "   AND PuestoFinal IN (0,1)"
            sSQL = sSQL & " ORDER BY Orden"

            ' CARGAMOS LOS LOS PARTIDOS 
            Tabla_Juegos = New DataTable
            ' If any phase query fails, the method stops there. The columns already built stay on
            ' screen, and the scrollbar visibility step at the end is skipped.
            Try
                Dim da_Fases As New OdbcDataAdapter(sSQL, odbcMysql)
                da_Fases.Fill(Tabla_Juegos)
                da_Fases.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sSQL & ". Err: " & ex.ToString)
                Exit Sub
            End Try

            iParejaPlayOff = False
            ' The match's Orden, not its row position, picks the array slot. In the first phase
            ' the vertical position simply grows as matches are placed, so matches stack in Orden
            ' order.
            For y = 0 To Tabla_Juegos.Rows.Count - 1

                iJ = Tabla_Juegos.Rows(y)("Orden")
                ' From phase 2 on, a match is centred between the two matches that feed it in the
                ' previous column, Orden 2*iJ-1 and 2*iJ. Those two matches must already have been
                ' built, or reading .Top fails. For example, if they sit at tops 0 and 40, the
                ' block spans 0 to 80, so (80 - 0 - 40) / 2 = 20 and the new match is placed at
                ' top 20.
                If iFas > 1 Then
                    ' SI PROVIENE DE UNA LINEA COMPARTIDA  
                    ' Obtenemos la posicion donde comparter la línea. Calculamos la posicion en la primer fase de juego
                    Dim iF_aux As Short
                    Dim iTop_Ant As Short
                    Dim iT_aux As Short

                    iF_aux = (iJ * 2) - 1       ' la PRIMERA PAREJA
                    iTop_Ant = txtCuadro_NOM(iFas - 1, iF_aux, 1).Top                               ' PRIMERA PAREJA DEL ORDEN SALIDA
                    ' COJO EL TOP DE LOS DOS EQUIPOS Y PARTO POR LA MITAD . (MIRAR CALCULOS)
                    iT_aux = (((txtCuadro_NOM(iFas - 1, iF_aux + 1, 2).Top + iAltoCasillas) - iTop_Ant) - (iAltoCasillas * 2)) / 2
                    iCuad_TOP = iTop_Ant + iT_aux
                End If

                ' == 0 AE - ITF - ATP - WTA ====================================================
                ' CALCULAR LAS CASILLAS DONDE SE CRUZAN LOS RIVALES DE CADA FASE 
                ' ==============================================================================
                txtCuadro_ORD(iFas, iJ) = New TextBox
                ' Adding the box to PicCuadro's Controls makes its Left and Top relative to the
                ' picture box. This is also why scrolling only has to move PicCuadro.
                Me.PicCuadro.Controls.Add(txtCuadro_ORD(iFas, iJ))          ' para que quede enmarcado en el cuadrado dentro del picturebox
                txtCuadro_ORD(iFas, iJ).ReadOnly = True
                txtCuadro_ORD(iFas, iJ).BackColor = Color.White
                txtCuadro_ORD(iFas, iJ).Tag = Trim(iFas) & "," & Trim(iJ)
                txtCuadro_ORD(iFas, iJ).Left = iCuad_LEFT
                txtCuadro_ORD(iFas, iJ).Top = iCuad_TOP
                txtCuadro_ORD(iFas, iJ).AutoSize = False
                txtCuadro_ORD(iFas, iJ).Width = 20
                txtCuadro_ORD(iFas, iJ).Height = iAltoCasillas * 2
                txtCuadro_ORD(iFas, iJ).Enabled = False

                ' RULETAS 
                Dim LocoVis As Short
                ' The loop runs once for the home side and once for the away side. The two
                ' 20-pixel boxes are stacked, so each match is 40 pixels tall and lines up with
                ' the order box beside it.
                For LocoVis = 1 To 2
                    ' CREAMOS EL CUADRADO EN EL LUGAR ADECUADO. DENTRO DE LA CASILLA ANTERIOR
                    txtCuadro_NOM(iFas, iJ, LocoVis) = New TextBox
                    txtCuadro_NOM(iFas, iJ, LocoVis).Text = "c" & Trim(LocoVis)
                    Me.PicCuadro.Controls.Add(txtCuadro_NOM(iFas, iJ, LocoVis))
                    ' Only the name boxes accept drops. The drop handler reads the target box from
                    ' the Tag set below and the source row from indDGV.
                    AddHandler txtCuadro_NOM(iFas, iJ, LocoVis).DragDrop, AddressOf txtCuadro_NOMDragDrop
                    AddHandler txtCuadro_NOM(iFas, iJ, LocoVis).DragOver, AddressOf txtCuadro_NOMDragOver
                    txtCuadro_NOM(iFas, iJ, LocoVis).AllowDrop = True

                    ' CARACTERISTICAS DE LOS TEXTBOX
                    txtCuadro_NOM(iFas, iJ, LocoVis).BackColor = Color.White
                    txtCuadro_NOM(iFas, iJ, LocoVis).Tag = Trim(iFas) & "," & Trim(iJ) & "," & Trim(LocoVis)
                    txtCuadro_NOM(iFas, iJ, LocoVis).Left = iCuad_LEFT + txtCuadro_ORD(iFas, iJ).Width
                    txtCuadro_NOM(iFas, iJ, LocoVis).Top = iCuad_TOP
                    txtCuadro_NOM(iFas, iJ, LocoVis).AutoSize = False
                    txtCuadro_NOM(iFas, iJ, LocoVis).Width = iAnchoCasillas
                    txtCuadro_NOM(iFas, iJ, LocoVis).Height = iAltoCasillas

                    ' CuadroBLANCO DE LOS CÓDIGOS
                    txtCuadro_IDS(iFas, iJ, LocoVis) = New TextBox
                    ' The id box is created invisible at the same position as the name box. It
                    ' only stores data for later use, and the user never sees it.
                    txtCuadro_IDS(iFas, iJ, LocoVis).Text = "c" & Trim(LocoVis)
                    Me.PicCuadro.Controls.Add(txtCuadro_IDS(iFas, iJ, LocoVis))
                    txtCuadro_IDS(iFas, iJ, LocoVis).Left = txtCuadro_NOM(iFas, iJ, LocoVis).Left
                    txtCuadro_IDS(iFas, iJ, LocoVis).Top = txtCuadro_NOM(iFas, iJ, LocoVis).Top
                    txtCuadro_IDS(iFas, iJ, LocoVis).Visible = False

                    ' INCREMENTAMOS EL TOP DEL PRIMER RIVAL
                    iCuad_TOP = iCuad_TOP + txtCuadro_NOM(iFas, iJ, LocoVis).Height
                Next LocoVis

                ' PLAY OFF QUE EMPIEZA EN LA PRIMERA FASE 
                ' INCREMENTAMOS EL VALOR DE INCREMENTO DEL ALTO PARA EL CÁLCULO DE LAS POSICIONES DE LOS RIVALES  
                If iFas = 1 Then
                    ' A flag switches on every first-phase match, so that the 6-pixel gap is added
                    ' after every second match. As a result, each pair of matches takes 40 + 40 +
                    ' 6 = 86 pixels, which is the step that VScrollBar1_Scroll moves per unit.
                    If iParejaPlayOff = True Then
                        ' MESA las alturas tienen que ser relativas respecto al control anterior .Para que no haya solapamientos entre tablas
                        iCuad_TOP = iCuad_TOP + iFAltura
                        iParejaPlayOff = False
                    Else
                        iParejaPlayOff = True
                    End If
                End If

                ' The text is written as "Orden   ,idCal". Actualizar_Cuadro_Calendario depends on
                ' this exact comma layout to recover idCal.
                txtCuadro_ORD(iFas, iJ).Text = Trim(Tabla_Juegos.Rows(y)("Orden")) & "   ," & Trim(Tabla_Juegos.Rows(y)("idCal"))
                txtCuadro_NOM(iFas, iJ, 1).Text = Trim(Tabla_Juegos.Rows(y)("nbLoc"))
                txtCuadro_NOM(iFas, iJ, 2).Text = Trim(Tabla_Juegos.Rows(y)("nbVis"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        Select Case iDivisionCompe
                            Case 2
                                ' In doubles, each box shows both partners as one shortened
                                ' string. For example, "Aaa Bbb Ccc" with "Ddd Eee" is displayed
                                ' as "A.B.Ccc#D.Eee".
                                txtCuadro_NOM(iFas, iJ, 1).Text = Tenis_Acortar_Nombres(Trim(Tabla_Juegos.Rows(y)("nbLoc")) & " # " & Trim(Tabla_Juegos.Rows(y)("nbLoc2")))
                                txtCuadro_NOM(iFas, iJ, 2).Text = Tenis_Acortar_Nombres(Trim(Tabla_Juegos.Rows(y)("nbVis")) & " # " & Trim(Tabla_Juegos.Rows(y)("nbVis2")))
                        End Select
                End Select


                txtCuadro_IDS(iFas, iJ, 1).Text = ""
                ' A box whose entrant has a positive id becomes read-only, and its hidden id box
                ' is set to "id,country". When the id is not positive, the id box stays empty and
                ' the name can still be edited.
                If Tabla_Juegos.Rows(y)("idLoc") > 0 Then
                    txtCuadro_NOM(iFas, iJ, 1).ReadOnly = True      ' PARA QUE NO PUEDAN CAMBIARLO 
                    txtCuadro_IDS(iFas, iJ, 1).Text = Trim(Tabla_Juegos.Rows(y)("idLoc"))
                    txtCuadro_IDS(iFas, iJ, 1).Text += "," & Trim(Tabla_Juegos.Rows(y)("PaisLoc"))
                End If

                txtCuadro_IDS(iFas, iJ, 2).Text = ""
                If Tabla_Juegos.Rows(y)("idVis") > 0 Then
                    txtCuadro_NOM(iFas, iJ, 2).ReadOnly = True      ' PARA QUE NO PUEDAN CAMBIARLO 
                    txtCuadro_IDS(iFas, iJ, 2).Text = Trim(Tabla_Juegos.Rows(y)("idVis"))
                    txtCuadro_IDS(iFas, iJ, 2).Text += "," & Trim(Tabla_Juegos.Rows(y)("PaisVis"))
                End If

                ' When Clf is "L" or "V", the losing side's box is disabled. When Clf is empty or
                ' holds any other value, a negative id turns that side's text red.
                ' Actualizar_Cuadro_Calendario turns the text black again after a successful drop.
                If Not IsDBNull(Tabla_Juegos.Rows(y)("Clf")) Then
                    Select Case Tabla_Juegos.Rows(y)("Clf")
                        Case "L"
                            txtCuadro_NOM(iFas, iJ, 2).Enabled = False
                        Case "V"
                            txtCuadro_NOM(iFas, iJ, 1).Enabled = False
                        Case Else
                            If Tabla_Juegos.Rows(y)("idLoc") < 0 Then txtCuadro_NOM(iFas, iJ, 1).ForeColor = Color.Red
                            If Tabla_Juegos.Rows(y)("idVis") < 0 Then txtCuadro_NOM(iFas, iJ, 2).ForeColor = Color.Red
                    End Select
                Else
                    If Tabla_Juegos.Rows(y)("idLoc") < 0 Then txtCuadro_NOM(iFas, iJ, 1).ForeColor = Color.Red
                    If Tabla_Juegos.Rows(y)("idVis") < 0 Then txtCuadro_NOM(iFas, iJ, 2).ForeColor = Color.Red
                End If
            Next y

            Tabla_Juegos = Nothing
            If iFas = 1 Then
                ' The height of the picture box comes only from the first column, because it holds
                ' the most matches and every later column is centred inside its range.
                PicCuadro.Height = iCuad_TOP
            End If

            ' INCREMENTAMOS LA ALURA INICIAL DE LAS CASILLAS DE PRIMERA FASE 
            iCuad_LEFT = iCuad_LEFT + iAnchoCasillas + iEspacioParejas + 20
        Next x

        Tabla_Fases = Nothing

        ' The scrollbar is shown only when the bracket is taller than the scrollbar itself.
        VScrollBar1.Visible = True
        If PicCuadro.Height < VScrollBar1.Height Then
            VScrollBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the bracket in the same way as Rellenar_Cuadros_Eliminatorias, with the same
    ''' centring, gaps, Tag formats and colour rules. It differs only in the match source: it always
    ''' reads Calendario, Davis included, and it keeps only the rows with Jornada 1 instead of
    ''' filtering on PuestoFinal.
    ''' </summary>
    Public Sub Rellenar_Cuadros_PlayOff()
        Dim Tabla_Fases As DataTable
        Dim Tabla_Juegos As DataTable
        Dim x As Integer
        Dim y As Integer
        Dim sSQL As String
        Dim iFil As Integer
        Dim iJ As Integer

        ' LLENAMOS LAS DIMENSIONES DE LOS ARRAYS 
        ' LAS FASES QUE TIENE
        For iFil = 1 To 10
            T_FASES_CLASI(iFil) = 0
            T_FASES_CODIGO(iFil) = 0
        Next iFil

        ' MONTAMOS LA SQL 
        sSQL = "SELECT * FROM CompeticionesFases"
        sSQL = sSQL & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sSQL = sSQL & "   AND TFases NOT IN (3)"
        sSQL = sSQL & " ORDER BY CodFase DESC"
        Tabla_Fases = New DataTable
        Try
            Dim da_Fases As New OdbcDataAdapter(sSQL, odbcMysql)
            da_Fases.Fill(Tabla_Fases)
            da_Fases.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSQL & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        ' COMPRIMIMOS EL ARRAY T_FASES_CLASI(I)
        If Tabla_Fases.Rows.Count = 0 Then
            Tabla_Fases = Nothing
            Exit Sub
        Else
            iNumeroFases = 0
            For iFil = 0 To Tabla_Fases.Rows.Count - 1
                If iNumeroFases = 0 Then
                    iNumeroClasi = Tabla_Fases.Rows(iFil)("Puesto")
                End If
                iNumeroFases = iNumeroFases + 1
                T_FASES_CLASI(iNumeroFases) = Tabla_Fases.Rows(iFil)("Puesto")
                T_FASES_CODIGO(iNumeroFases) = Tabla_Fases.Rows(iFil)("CodFase")
            Next iFil
        End If
        ' LIMPIAMOS LA HOJA DE TRABAJO 
        Select Case T_FASES_CLASI(1)
            ' Unlike the knockout builder, a phase size that is not 8, 16, 32 or 64 does not hide
            ' the player list here; only the image and scroll range are left unchanged.
            Case 8
                PicCuadro.Image = PictureBox08.Image
            Case 16
                PicCuadro.Image = PictureBox16.Image
            Case 32
                PicCuadro.Image = PictureBox32.Image
                VScrollBar1.Maximum = 17
            Case 64
                PicCuadro.Image = PictureBox64.Image
                VScrollBar1.Maximum = 33
        End Select
        VScrollBar1.Value = 0
        PicCuadro.Top = VScrollBar1.Top

        ' LLENAMOS LAS DIMENSIONES DE LOS ARRAYS 
        ' LAS FASES QUE TIENE
        ReDim txtCuadro_NOM(iNumeroFases, iNumeroClasi, 2)          ' CUADROS DE TEXTO DE LOS NOMBRES
        ReDim txtCuadro_IDS(iNumeroFases, iNumeroClasi, 2)          ' CUADROS DE TEXTO DE LOS IDS DE LOS TENISTAS 
        ReDim txtCuadro_ORD(iNumeroFases, iNumeroClasi)             ' CUADROS DE TEXTO DONDE SE VA EL NUMERO

        ' CREAMOS LOS CUADRADOS EN LA HOJA DE TRABAJO . CALCULAMOS LA ALTURA 
        ' RECORREMOS LAS FASES QUE TIENE ACTIVO G,O,B,F

        ' ==== CALCULAMOS LA ALTURA DE CADA BLOQUE (LA ALTURA TOTAL DE LA HOJA DE TRABAJO ) ===============================================================================
        Dim iFas As Short
        Dim iFAltura As Short
        Dim iCuad_TOP As Short
        Dim iCuad_LEFT As Short
        Dim iEspacioParejas As Short
        Dim iAnchoCasillas As Short
        Dim iAltoCasillas As Short

        Dim iParejaPlayOff As Boolean

        iFas = 0            ' FASE ACTIVA 
        iCuad_TOP = 0
        iCuad_LEFT = 0
        iFAltura = 6        ' altura del cuadrado amarillo 
        iEspacioParejas = 10
        iAnchoCasillas = (PicCuadro.Width - 5 - ((iNumeroFases - 1) * iEspacioParejas) - (iNumeroFases * 20)) / iNumeroFases
        iAltoCasillas = 20

        For x = 0 To Tabla_Fases.Rows.Count - 1
            iJ = 0

            iFas = iFas + 1
            sSQL = "SELECT * FROM Calendario"
            sSQL = sSQL & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sSQL = sSQL & "   AND CodFase = " & Trim(Tabla_Fases.Rows(x)("CodFase"))
            ' Only the Jornada 1 rows of each phase are drawn, so a play-off tie shows one match
            ' per Orden slot.
            sSQL = sSQL & "   AND Jornada = 1"
            sSQL = sSQL & " ORDER BY Orden"

            ' CARGAMOS LOS LOS PARTIDOS 
            Tabla_Juegos = New DataTable
            Try
                Dim da_Fases As New OdbcDataAdapter(sSQL, odbcMysql)
                da_Fases.Fill(Tabla_Juegos)
                da_Fases.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sSQL & ". Err: " & ex.ToString)
                Exit Sub
            End Try


            For y = 0 To Tabla_Juegos.Rows.Count - 1

                iJ = Tabla_Juegos.Rows(y)("Orden")
                If iFas > 1 Then
                    ' SI PROVIENE DE UNA LINEA COMPARTIDA  
                    ' Obtenemos la posicion donde comparter la línea. Calculamos la posicion en la primer fase de juego
                    Dim iF_aux As Short
                    Dim iTop_Ant As Short
                    Dim iT_aux As Short

                    iF_aux = (iJ * 2) - 1       ' la PRIMERA PAREJA
                    iTop_Ant = txtCuadro_NOM(iFas - 1, iF_aux, 1).Top                               ' PRIMERA PAREJA DEL ORDEN SALIDA
                    ' COJO EL TOP DE LOS DOS EQUIPOS Y PARTO POR LA MITAD . (MIRAR CALCULOS)
                    iT_aux = (((txtCuadro_NOM(iFas - 1, iF_aux + 1, 2).Top + iAltoCasillas) - iTop_Ant) - (iAltoCasillas * 2)) / 2
                    iCuad_TOP = iTop_Ant + iT_aux

                End If

                ' == 0 AE - ITF - ATP - WTA ====================================================
                ' CALCULAR LAS CASILLAS DONDE SE CRUZAN LOS RIVALES DE CADA FASE 
                ' ==============================================================================
                txtCuadro_ORD(iFas, iJ) = New TextBox
                Me.PicCuadro.Controls.Add(txtCuadro_ORD(iFas, iJ))          ' para que quede enmarcado en el cuadrado dentro del picturebox
                txtCuadro_ORD(iFas, iJ).ReadOnly = True
                txtCuadro_ORD(iFas, iJ).BackColor = Color.White
                txtCuadro_ORD(iFas, iJ).Tag = Trim(iFas) & "," & Trim(iJ)
                txtCuadro_ORD(iFas, iJ).Left = iCuad_LEFT
                txtCuadro_ORD(iFas, iJ).Top = iCuad_TOP
                txtCuadro_ORD(iFas, iJ).AutoSize = False
                txtCuadro_ORD(iFas, iJ).Width = 20
                txtCuadro_ORD(iFas, iJ).Height = iAltoCasillas * 2
                txtCuadro_ORD(iFas, iJ).Enabled = False

                ' RULETAS 
                Dim LocoVis As Short
                For LocoVis = 1 To 2
                    ' CREAMOS EL CUADRADO EN EL LUGAR ADECUADO. DENTRO DE LA CASILLA ANTERIOR
                    txtCuadro_NOM(iFas, iJ, LocoVis) = New TextBox
                    txtCuadro_NOM(iFas, iJ, LocoVis).Text = "c" & Trim(LocoVis)
                    Me.PicCuadro.Controls.Add(txtCuadro_NOM(iFas, iJ, LocoVis))
                    AddHandler txtCuadro_NOM(iFas, iJ, LocoVis).DragDrop, AddressOf txtCuadro_NOMDragDrop
                    AddHandler txtCuadro_NOM(iFas, iJ, LocoVis).DragOver, AddressOf txtCuadro_NOMDragOver
                    txtCuadro_NOM(iFas, iJ, LocoVis).AllowDrop = True

                    ' CARACTERISTICAS DE LOS TEXTBOX
                    txtCuadro_NOM(iFas, iJ, LocoVis).BackColor = Color.White
                    txtCuadro_NOM(iFas, iJ, LocoVis).Tag = Trim(iFas) & "," & Trim(iJ) & "," & Trim(LocoVis)
                    txtCuadro_NOM(iFas, iJ, LocoVis).Left = iCuad_LEFT + txtCuadro_ORD(iFas, iJ).Width
                    txtCuadro_NOM(iFas, iJ, LocoVis).Top = iCuad_TOP
                    txtCuadro_NOM(iFas, iJ, LocoVis).AutoSize = False
                    txtCuadro_NOM(iFas, iJ, LocoVis).Width = iAnchoCasillas
                    txtCuadro_NOM(iFas, iJ, LocoVis).Height = iAltoCasillas

                    ' CuadroBLANCO DE LOS CÓDIGOS
                    txtCuadro_IDS(iFas, iJ, LocoVis) = New TextBox
                    txtCuadro_IDS(iFas, iJ, LocoVis).Text = "c" & Trim(LocoVis)
                    Me.PicCuadro.Controls.Add(txtCuadro_IDS(iFas, iJ, LocoVis))
                    txtCuadro_IDS(iFas, iJ, LocoVis).Left = txtCuadro_NOM(iFas, iJ, LocoVis).Left
                    txtCuadro_IDS(iFas, iJ, LocoVis).Top = txtCuadro_NOM(iFas, iJ, LocoVis).Top
                    txtCuadro_IDS(iFas, iJ, LocoVis).Visible = False

                    ' INCREMENTAMOS EL TOP DEL PRIMER RIVAL
                    iCuad_TOP = iCuad_TOP + txtCuadro_NOM(iFas, iJ, LocoVis).Height
                Next LocoVis

                ' PLAY OFF QUE EMPIEZA EN LA PRIMERA FASE 
                ' INCREMENTAMOS EL VALOR DE INCREMENTO DEL ALTO PARA EL CÁLCULO DE LAS POSICIONES DE LOS RIVALES  
                If iFas = 1 Then
                    If iParejaPlayOff = True Then
                        ' MESA las alturas tienen que ser relativas respecto al control anterior .Para que no haya solapamientos entre tablas
                        iCuad_TOP = iCuad_TOP + iFAltura
                        iParejaPlayOff = False
                    Else
                        iParejaPlayOff = True
                    End If
                End If

                txtCuadro_ORD(iFas, iJ).Text = Trim(Tabla_Juegos.Rows(y)("Orden")) & "   ," & Trim(Tabla_Juegos.Rows(y)("idCal"))
                txtCuadro_NOM(iFas, iJ, 1).Text = Trim(Tabla_Juegos.Rows(y)("nbLoc"))
                txtCuadro_NOM(iFas, iJ, 2).Text = Trim(Tabla_Juegos.Rows(y)("nbVis"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        Select Case iDivisionCompe
                            Case 2
                                txtCuadro_NOM(iFas, iJ, 1).Text = Tenis_Acortar_Nombres(Trim(Tabla_Juegos.Rows(y)("nbLoc")) & " # " & Trim(Tabla_Juegos.Rows(y)("nbLoc2")))
                                txtCuadro_NOM(iFas, iJ, 2).Text = Tenis_Acortar_Nombres(Trim(Tabla_Juegos.Rows(y)("nbVis")) & " # " & Trim(Tabla_Juegos.Rows(y)("nbVis2")))
                        End Select
                End Select

                txtCuadro_IDS(iFas, iJ, 1).Text = ""
                If Tabla_Juegos.Rows(y)("idLoc") > 0 Then
                    txtCuadro_NOM(iFas, iJ, 1).ReadOnly = True      ' PARA QUE NO PUEDAN CAMBIARLO 
                    txtCuadro_IDS(iFas, iJ, 1).Text = Trim(Tabla_Juegos.Rows(y)("idLoc"))
                    txtCuadro_IDS(iFas, iJ, 1).Text += "," & Trim(Tabla_Juegos.Rows(y)("PaisLoc"))
                End If

                txtCuadro_IDS(iFas, iJ, 2).Text = ""
                If Tabla_Juegos.Rows(y)("idVis") > 0 Then
                    txtCuadro_NOM(iFas, iJ, 2).ReadOnly = True      ' PARA QUE NO PUEDAN CAMBIARLO 
                    txtCuadro_IDS(iFas, iJ, 2).Text = Trim(Tabla_Juegos.Rows(y)("idVis"))
                    txtCuadro_IDS(iFas, iJ, 2).Text += "," & Trim(Tabla_Juegos.Rows(y)("PaisVis"))
                End If

                If Not IsDBNull(Tabla_Juegos.Rows(y)("Clf")) Then
                    Select Case Tabla_Juegos.Rows(y)("Clf")
                        Case "L"
                            txtCuadro_NOM(iFas, iJ, 2).Enabled = False
                        Case "V"
                            txtCuadro_NOM(iFas, iJ, 1).Enabled = False
                        Case Else
                            If Tabla_Juegos.Rows(y)("idLoc") < 0 Then txtCuadro_NOM(iFas, iJ, 1).ForeColor = Color.Red
                            If Tabla_Juegos.Rows(y)("idVis") < 0 Then txtCuadro_NOM(iFas, iJ, 2).ForeColor = Color.Red
                    End Select
                Else
                    If Tabla_Juegos.Rows(y)("idLoc") < 0 Then txtCuadro_NOM(iFas, iJ, 1).ForeColor = Color.Red
                    If Tabla_Juegos.Rows(y)("idVis") < 0 Then txtCuadro_NOM(iFas, iJ, 2).ForeColor = Color.Red
                End If
            Next y

            Tabla_Juegos = Nothing
            If iFas = 1 Then
                PicCuadro.Height = iCuad_TOP
            End If

            ' INCREMENTAMOS LA ALURA INICIAL DE LAS CASILLAS DE PRIMERA FASE 
            iCuad_LEFT = iCuad_LEFT + iAnchoCasillas + iEspacioParejas + 20
        Next x

        VScrollBar1.Visible = True
        If PicCuadro.Height < VScrollBar1.Height Then
            VScrollBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shortens a string made of several full names separated by " # ". In each name, every word
    ''' except the last becomes its initial followed by a dot, and the words are joined without
    ''' spaces. The first two shortened names are then returned, joined by "#".
    ''' </summary>
    Public Function Tenis_Acortar_Nombres(ByVal sNom As String) As String
        Dim sNombres() As String
        Dim sACORTADO() As String
        Dim i As Integer
        Dim sNOM_TMP() As String
        Dim ss As Integer

        sNombres = Split(sNom, " # ")                 'reduzco el tamaño del array a los nombres que quiero
        ' The array gets one more slot than there are names. With a single name, slot 1 stays
        ' Nothing and is concatenated as empty text, so "Aaa Bbb" becomes "A.Bbb#".
        ReDim sACORTADO(sNombres.Length)
        For i = 0 To sNombres.Length - 1
            sNOM_TMP = Split(sNombres(i), " ")
            ' The loop stops before the last word, so the surname is kept in full. A one-word name
            ' is left unchanged.
            For ss = 0 To sNOM_TMP.Length - 2
                sNOM_TMP(ss) = Mid(sNOM_TMP(ss), 1, 1) & "."
            Next ss
            sACORTADO(i) = ""
            For ss = 0 To sNOM_TMP.Length - 1
                sACORTADO(i) = sACORTADO(i) & sNOM_TMP(ss)
            Next ss
        Next i
        Tenis_Acortar_Nombres = sACORTADO(0) & "#" & sACORTADO(1)

    End Function

    Private Sub txtCuadro_NOMMouseDown(sender As Object, e As MouseEventArgs)
        Dim sCajaTexto As String
        Dim sCajaTexto_all() As String
        sCajaTexto = CType(sender, TextBox).Tag

        If Trim(sCajaTexto) = "" Then Exit Sub
        sCajaTexto_all = Split(sCajaTexto, ",")

        indiceCuadro = sCajaTexto

        txtCuadro_NOM(CShort(sCajaTexto_all(0)), CShort(sCajaTexto_all(1)), CShort(sCajaTexto_all(2))).DoDragDrop(sCajaTexto, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Fired when a dragged row from dgvEquipos is dropped on a name box. The box's Tag
    ''' "phase,orden,side" is turned into the three indexes used to update that slot and its
    ''' calendar row.
    ''' </summary>
    Private Sub txtCuadro_NOMDragDrop(sender As Object, e As DragEventArgs)
        Dim sCajaTexto As String
        Dim sCajaTexto_all() As String
        sCajaTexto = CType(sender, TextBox).Tag

        Try
            sCajaTexto_all = Split(sCajaTexto, ",")
            ' A missing or malformed Tag makes the CShort conversion throw. The handler then only
            ' shows the message, and nothing is written.
            Actualizar_Cuadro_Calendario(CShort(sCajaTexto_all(0)), CShort(sCajaTexto_all(1)), CShort(sCajaTexto_all(2)))
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

    Private Sub txtCuadro_NOMDragOver(sender As Object, e As DragEventArgs)
        ' Every drag over a name box is accepted as a move, including drags onto boxes that are
        ' read-only or disabled.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub VScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles VScrollBar1.Scroll
        Dim NumSalto As Integer

        NumSalto = VScrollBar1.Value
        ' Each scroll unit moves the bracket up by 86 pixels, which is one pair of first-phase
        ' matches with its gap. For example, a value of 3 puts the top at -258.
        PicCuadro.Top = 86 * NumSalto * -1

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Removes from PicCuadro every box built by the last fill, using the phase count and phase
    ''' sizes that the fill left in the globals. It must be called before those globals are reset.
    ''' </summary>
    Public Sub Unload_Cajas_Texto()
        Dim iFas As Short
        Dim iNumJug As Short
        Dim iLocVis As Short
        For iFas = 1 To iNumeroFases
            If T_FASES_CLASI(iFas) <> 0 Then
                ' For each phase, every slot from 1 up to that phase's Puesto is removed, which
                ' reaches beyond the Orden values a later phase actually uses.
                For iNumJug = 1 To T_FASES_CLASI(iFas)
                    PicCuadro.Controls.Remove(txtCuadro_ORD(iFas, iNumJug))
                    For iLocVis = 1 To 2
                        PicCuadro.Controls.Remove(txtCuadro_NOM(iFas, iNumJug, iLocVis))
                        PicCuadro.Controls.Remove(txtCuadro_IDS(iFas, iNumJug, iLocVis))
                    Next iLocVis
                Next iNumJug
            End If
        Next iFas
    End Sub

    ''' <summary>
    ''' Writes the team or player in dgvEquipos row indDGV into slot (indFas, iLin, iEqu): first
    ''' into the visible name box and the hidden id box, then into the home or away columns of the
    ''' calendar row.
    ''' </summary>
    Public Sub Actualizar_Cuadro_Calendario(ByVal indFas As Short, ByVal iLin As Short, ByVal iEqu As Short)
        Dim sSQL As String
        Dim ss() As String

        Dim iidCal As Integer

        ' SACAMOS EL ID DE CALENDARIO
        ss = Split(txtCuadro_ORD(indFas, iLin).Text, ",")
        iidCal = CInt(ss(1))

        ' PONER EL NOMBRE DEL EQUIPO
        txtCuadro_NOM(indFas, iLin, iEqu).Text = dgvEquipos.Rows(indDGV).Cells(COL_EQU_NOM).Value.ToString

        ' PONER LOS IDS DE EQUIPOS Y SUS PAISES
        txtCuadro_IDS(indFas, iLin, iEqu).Text = dgvEquipos.Rows(indDGV).Cells(COL_EQU_COD).Value.ToString & "," & dgvEquipos.Rows(indDGV).Cells(COL_EQU_PAI).Value.ToString

        ' Davis Cup matches are stored in CalendarioDavis, and all other matches in Calendario.
        ' The UPDATE is sent to the same table the bracket was read from.
        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                sSQL = "UPDATE CalendarioDavis SET "
            Case Else
                sSQL = "UPDATE Calendario SET "
        End Select

        ' MONTAMOS LA SQL PARA ACTUALZAR EL CALENDARIO
        Select Case iEqu
            ' Side 1 writes the home columns nbLoc, idLoc and PaisLoc, and side 2 writes the away
            ' columns nbVis, idVis and PaisVis. The id from the grid must be convertible by CInt,
            ' or building the SQL throws before the query runs.
            Case 1
                sSQL += "nbLoc='" & FormatMysqlText(Trim(txtCuadro_NOM(indFas, iLin, iEqu).Text)) & "'"
                sSQL += ",idLoc=" & CStr(CInt(Trim(dgvEquipos.Rows(indDGV).Cells(COL_EQU_COD).Value)))
                sSQL += ",PaisLoc='" & FormatMysqlText(Trim(dgvEquipos.Rows(indDGV).Cells(COL_EQU_PAI).Value)) & "'"
            Case 2
                sSQL += "nbVis='" & FormatMysqlText(Trim(txtCuadro_NOM(indFas, iLin, iEqu).Text)) & "'"
                sSQL += ",idVis=" & CStr(CInt(Trim(dgvEquipos.Rows(indDGV).Cells(COL_EQU_COD).Value)))
                sSQL += ",PaisVis='" & FormatMysqlText(Trim(dgvEquipos.Rows(indDGV).Cells(COL_EQU_PAI).Value)) & "'"

        End Select
        ' The row is matched by both competition and idCal, so only the single match shown in that
        ' box is changed.
        sSQL += " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sSQL += "   AND idCal = " & Trim(iidCal)

        ' The boxes were already filled before this point. If the UPDATE fails, the method only
        ' shows the message and returns, and the boxes keep the new values.
        Try
            Dim cmd As OdbcCommand = New OdbcCommand(sSQL, odbcMysql)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sSQL) & ", Err: " & ex.ToString)
            Exit Sub
        End Try

        ' After a successful write, the red text set for a negative id is turned black again.
        txtCuadro_NOM(indFas, iLin, iEqu).ForeColor = Color.Black

    End Sub

    Private Sub dgvEquipos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEquipos.CellContentClick

    End Sub

    ''' <summary>
    ''' Records the grid row under the cursor and starts a move drag with its index. The index is
    ''' stored even when the click is outside any row, but a drag only starts for a real row.
    ''' </summary>
    Private Sub dgvEquipos_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvEquipos.MouseDown
        Dim HitTestInfo As DataGridView.HitTestInfo
        Dim rowIndex As Integer
        HitTestInfo = dgvEquipos.HitTest(e.X, e.Y)
        rowIndex = HitTestInfo.RowIndex
        indDGV = rowIndex
        If rowIndex > -1 Then
            dgvEquipos.DoDragDrop(rowIndex, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Hides the player list and slides the bracket left into its place; the open button is shown
    ''' so the list can be brought back.
    ''' </summary>
    Private Sub btnCerrarGrupo_Click(sender As Object, e As EventArgs) Handles btnCerrarGrupo.Click
        GrupoJug.Visible = False
        PicCuadro.Left = GrupoJug.Left
        btnAbrirGrupo.Visible = True
    End Sub

    ''' <summary>
    ''' The reverse of closing: the bracket is moved right by the width of the list, and the open
    ''' button is hidden.
    ''' </summary>
    Private Sub btnAbrirGrupo_Click(sender As Object, e As EventArgs) Handles btnAbrirGrupo.Click
        GrupoJug.Visible = True
        PicCuadro.Left = GrupoJug.Left + GrupoJug.Width
        btnAbrirGrupo.Visible = False
    End Sub

    ''' <summary>
    ''' Decides whether the player list should be visible. It stays visible unless the first round
    ''' already has as many fully assigned matches as its Puesto value.
    ''' </summary>
    Public Sub Comprobar_Primera_Ronda()
        Dim Tabla_Fases As DataTable
        Dim Tabla_Juegos As DataTable
        Dim iHayJuegosEnLaPrimeraFase As Boolean = True
        Dim sqltmp As String

        ' COMPROBAMOS QUE LA PRIMERA LÍNEA DEL CUADRO NO ESTA COMPLETA 
        ' OCULTAMOS LA LISTA DE JUGADORES 
        ' MONTAMOS LA SQL 
        sqltmp = "SELECT * FROM CompeticionesFases"
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        ' Unlike the fill routines, this query does not skip TFases 3. The first row is still the
        ' phase with the highest CodFase.
        sqltmp = sqltmp & " ORDER BY CodFase DESC"
        Tabla_Fases = New DataTable
        Try
            Dim da_Fases As New OdbcDataAdapter(sqltmp, odbcMysql)
            da_Fases.Fill(Tabla_Fases)
            da_Fases.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        ' With no phases, the flag keeps its initial True, and the list is shown.
        If Tabla_Fases.Rows.Count > 0 Then
            Select Case iTipoCompe
                Case TIPO_COPADAVIS
                    sqltmp = "SELECT Count(*) FROM CalendarioDavis"
                Case Else
                    sqltmp = "SELECT Count(*) FROM Calendario"
            End Select
            sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sqltmp = sqltmp & "   AND CodFase = " & Trim(Tabla_Fases.Rows(0)("CodFase"))
            ' Only matches where both sides have a positive id are counted as filled in.
            sqltmp = sqltmp & "   AND idLoc > 0 AND idVis > 0"
            Tabla_Juegos = New DataTable
            Try
                Dim da_Fases As New OdbcDataAdapter(sqltmp, odbcMysql)
                da_Fases.Fill(Tabla_Juegos)
                da_Fases.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Sub
            End Try

            ' COMPROBAR SI HAY EL MISMO NUMERO DE JUGADORES QUE LOS JUEGOS DE LA PRIMERA FASE 
            If Tabla_Juegos.Rows.Count > 0 Then
                If Not IsDBNull(Tabla_Juegos.Rows(0)(0)) Then
                    ' Count(*) always returns exactly one row. For example, if Puesto is 16 and 16
                    ' matches are filled, the list is hidden and the open button is shown. At 15
                    ' filled matches, the list stays open.
                    If Tabla_Juegos.Rows(0)(0) = Tabla_Fases.Rows(0)("Puesto") Then
                        iHayJuegosEnLaPrimeraFase = False
                    End If
                End If
            End If
            Tabla_Juegos = Nothing
        End If
        Tabla_Fases = Nothing

        ' A failed query returns earlier and leaves the list as it was. This step is reached only
        ' when the queries succeed or there is no phase.
        If iHayJuegosEnLaPrimeraFase = True Then
            GrupoJug.Visible = True
            PicCuadro.Left = GrupoJug.Left + GrupoJug.Width
            btnAbrirGrupo.Visible = False
        Else
            GrupoJug.Visible = False
            PicCuadro.Left = GrupoJug.Left
            btnAbrirGrupo.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' Scrolls the player grid to the first row whose name starts with the typed text, ignoring
    ''' case. An empty search matches the first row, because a zero-length prefix always compares
    ''' equal.
    ''' </summary>
    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Dim i As Integer
        Dim pos As Integer
        ' The prefix length is taken from the trimmed text, so leading or trailing spaces in the
        ' search box do not affect the match.
        pos = Len(Trim(txtBuscar.Text))

        For i = 0 To dgvEquipos.Rows.Count - 1
            If UCase(Mid(dgvEquipos.Rows(i).Cells(COL_EQU_NOM).Value.ToString, 1, pos)) = UCase(Trim(txtBuscar.Text)) Then
                dgvEquipos.FirstDisplayedScrollingRowIndex = i
                ' Mono only stores that index; moving the current cell is what scrolls the row into view.
                dgvEquipos.CurrentCell = dgvEquipos.Item(COL_EQU_NOM, i)
                dgvEquipos.ClearSelection()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Checks that every finished match in each phase except the last sent its winner to the right
    ''' slot of the next phase. Each wrong slot is painted red, and the wrong slots are counted. The
    ''' result is False if a match has no winner or any slot is wrong, and True otherwise.
    ''' </summary>
    Public Function Comprobar_Cuadro_Tenis(ByVal bMensaje As Boolean) As Boolean
        Dim sql As String
        Dim Tabla As DataTable

        Dim iFas As Short
        Dim iJVL As Integer
        Dim iJug_OrdenRIVAL As Long
        Dim sLOC_VIS As String
        Dim bLineaCorrecta As Boolean

        Dim iJugadoresErroneos As Short = 0

        ' The result starts as True, so a failed query below exits with True even though the check
        ' did not finish.
        Comprobar_Cuadro_Tenis = True

        ' COMPROBAR QUE SALEN LOS QUE EMPIEZAN 
        ' COMPROBAR EL CUADRO 
        For iFas = 1 To iNumeroFases - 1
            ' The loop reads T_FASES_CODIGO and relies on the box arrays built by the last fill,
            ' so it only gives meaningful results after Rellenar_Cuadros_Eliminatorias or
            ' Rellenar_Cuadros_PlayOff has run.
            Select Case iTipoCompe
                Case TIPO_COPADAVIS
                    sql = "SELECT * FROM CalendarioDavis"
                Case Else
                    sql = "SELECT * FROM Calendario"
            End Select
            sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sql = sql & "   AND CodFase = " & Trim(T_FASES_CODIGO(iFas))
            ' Only rows with idEstado 7 are checked; matches in any other state are ignored.
            sql = sql & "   AND idEstado = 7"
            sql = sql & " ORDER BY Orden"


            Tabla = New DataTable
            Try
                Dim da_Juegos As New OdbcDataAdapter(sql, odbcMysql)
                da_Juegos.Fill(Tabla)
                da_Juegos.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
                Exit Function
            End Try

            For iJVL = 0 To Tabla.Rows.Count - 1
                ' A match's winner goes to the match ceil(Orden/2) of the next phase. An odd Orden
                ' feeds the home side, and an even one feeds the away side. For example, Orden 5
                ' gives 5\2 + 1 = 3 and "L", while Orden 6 gives 3 and "V".
                iJug_OrdenRIVAL = Tabla.Rows(iJVL)("Orden") \ 2       ' comprobar si es par o impar
                sLOC_VIS = "V"
                If Tabla.Rows(iJVL)("Orden") Mod 2 <> 0 Then
                    iJug_OrdenRIVAL = iJug_OrdenRIVAL + 1
                    sLOC_VIS = "L"
                End If

                ' == 0 AE - ITF - ATP - WTA ====================================================
                ' CALCULAR LAS CASILLAS DONDE SE CRUZAN LOS RIVALES DE CADA FASE 
                ' ==============================================================================
                Select Case Tabla.Rows(iJVL)("Clf")
                    ' Clf names the winning side, and that side's id, name and country are passed
                    ' on for the check. The name and country are passed along but not compared.
                    Case "L"
                        bLineaCorrecta = Comprobar_Cuadro_Tenis_Ganador(Tabla.Rows(iJVL)("idLoc"), Tabla.Rows(iJVL)("nbLoc"), Tabla.Rows(iJVL)("PaisLoc"), sLOC_VIS, iFas + 1, iJug_OrdenRIVAL)
                    Case "V"
                        bLineaCorrecta = Comprobar_Cuadro_Tenis_Ganador(Tabla.Rows(iJVL)("idVis"), Tabla.Rows(iJVL)("nbVis"), Tabla.Rows(iJVL)("PaisVis"), sLOC_VIS, iFas + 1, iJug_OrdenRIVAL)
                    ' A finished match with no "L" or "V" result stops the whole check at once.
                    ' Any wrong slots already painted stay red, and no count message is shown.
                    Case Else
                        MsgBox("ERROR. Existe un partido sin ganador" & vbCr & vbCr & Trim(Tabla.Rows(iJVL)("nbLoc")) & " - " & Trim(Tabla.Rows(iJVL)("nbVis")), MsgBoxStyle.Critical, "")
                        Comprobar_Cuadro_Tenis = False
                        Tabla = Nothing
                        Exit Function
                End Select

                ' Every wrong slot in every checked phase is counted here, and the total appears
                ' in the message below.
                If bLineaCorrecta = False Then
                    iJugadoresErroneos += 1
                End If

            Next iJVL
            Tabla = Nothing

        Next iFas

        ' PUEDE QUE NO HAYA NINGUN FALLO A LA PRIMERA RONDA
        If iJugadoresErroneos > 0 Then
            ' A single message reports the total number of wrong slots, which are the boxes
            ' painted with a red background.
            MsgBox("CUADRO DE ELIMINATORIAS INCORRECTO" & vbCr & vbCr & _
                   "NÚMERO DE JUGADORES ERRONEOS:   " & Trim(iJugadoresErroneos) & "    (fondo rojo)", _
                   MsgBoxStyle.Critical, "")
            Comprobar_Cuadro_Tenis = False
        Else
            ' The success message is shown only when the caller asked for it, so a silent load
            ' does not pop up a dialog.
            If bMensaje = True Then
                MsgBox("PROCESO TERMINADO. CUADRO DE ELIMINATORIAS CORRECTO", MsgBoxStyle.Information, "")
            End If
        End If

    End Function

    ''' <summary>
    ''' Looks up match iOrd of phase iFas and compares the id on side sTip with iCodJug. On a
    ''' mismatch it paints the box at (iFas, iOrd, side) red with white text and returns False.
    ''' </summary>
    Public Function Comprobar_Cuadro_Tenis_Ganador(ByVal iCodJug As Integer, ByVal sNomJug As String, ByVal sPaisJug As String, ByVal sTip As String, ByVal iFas As Short, ByVal iOrd As Integer) As Boolean
        Dim sqltmp As String
        Dim Tabla As DataTable

        ' It returns True when the next match does not exist, when sTip is neither "L" nor "V", or
        ' when the query fails, so none of these cases is counted as a wrong slot.
        Comprobar_Cuadro_Tenis_Ganador = True

        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                sqltmp = "SELECT * FROM CalendarioDavis"
            Case Else
                sqltmp = "SELECT * FROM Calendario"
        End Select
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sqltmp = sqltmp & "   AND CodFase = " & Trim(T_FASES_CODIGO(iFas))
        ' Phase and Orden together pick a single match, and only the first row returned is
        ' compared.
        sqltmp = sqltmp & "   AND Orden = " & Trim(iOrd)
        sqltmp = sqltmp & " ORDER BY Orden"

        Tabla = New DataTable
        Try
            Dim da_Juegos As New OdbcDataAdapter(sqltmp, odbcMysql)
            da_Juegos.Fill(Tabla)
            da_Juegos.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If Tabla.Rows.Count > 0 Then
            Select Case sTip
                Case "L"
                    ' The box is painted only on a mismatch; a correct slot keeps the colours
                    ' given by the fill routine.
                    If Tabla.Rows(0)("idLoc") <> iCodJug Then
                        txtCuadro_NOM(iFas, iOrd, 1).BackColor = Color.Red
                        txtCuadro_NOM(iFas, iOrd, 1).ForeColor = Color.White
                        Comprobar_Cuadro_Tenis_Ganador = False
                    End If
                Case "V"
                    If Tabla.Rows(0)("idVis") <> iCodJug Then
                        txtCuadro_NOM(iFas, iOrd, 2).BackColor = Color.Red
                        txtCuadro_NOM(iFas, iOrd, 2).ForeColor = Color.White
                        Comprobar_Cuadro_Tenis_Ganador = False
                    End If
            End Select
        End If
        Tabla = Nothing

    End Function


End Class
