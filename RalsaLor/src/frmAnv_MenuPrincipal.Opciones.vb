' Turns per-user permission flags into the enabled state of the main form's menu items and a
' licensing label. Autoriza_Opciones reads strVectorOpciones one character at a time, and each
' position decides one menu item: "1" enables it, and any other character, or no character at all,
' disables it. Position 87 is not a menu flag but a digit copied into mPre, which mMet can
' override. The last step reads a separate flag string, modAutorizaciones, and a table of
' fixed-width dates in strFechaPruebaSS to decide whether PromotoresDeVentaToolStripMenuItem is
' usable and what lblMsgIde shows. Both strings must already hold their values when the method is
' called, because every state is recomputed from them on each call.
Imports RalsaLor.Module1
Imports RalsaLor.frmAnv_AltaDeSalones
Imports RalsaLor.frmAnv_Cat_Grupos
Imports RalsaLor.frmAnv_AsignaSalonAPluGrupo
Imports RalsaLor.frmAnv_Rep_Diario
Imports RalsaLor.frmAnv_Reportegenerico
Imports RalsaLor.ClsArchivoPlanoNominas
Imports RalsaLor.modPrinter
Imports RalsaLor.frmAnv_SeleccionToolbarPersonalizada

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every If sets Enabled in both branches, so calling this again after the flags change fully
    ''' resets the menu instead of only turning items on. Mid is 1-based and returns an empty string
    ''' when the start is past the end of the text. A flag string of, say, 40 characters therefore
    ''' leaves every item tied to positions 41 and up disabled rather than raising an error.
    ''' </summary>
    Private Sub Autoriza_Opciones()


        ' Positions 1 to 4 drive the four PorDiaTot items. The same one-character test repeats for
        ' each flag up to position 88, with each position tied to one item. A new item needs an
        ' unused position, a matching block here, and a stored string long enough to reach that
        ' position.
        If Mid(strVectorOpciones, 1, 1) = "1" Then
            PorDiaTotAnalíticoToolStripMenuItem.Enabled = True
        Else
            PorDiaTotAnalíticoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 2, 1) = "1" Then
            PorDiaTotFomasDePagoToolStripMenuItem.Enabled = True
        Else
            PorDiaTotFomasDePagoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 3, 1) = "1" Then
            PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Enabled = True
        Else
            PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 4, 1) = "1" Then
            PorDiaTotPorTipoToolStripMenuItem.Enabled = True
        Else
            PorDiaTotPorTipoToolStripMenuItem.Enabled = False

        End If
        ' Positions 5 to 8 drive the PorDiaLoc items, in the same order as the PorDiaTot group
        ' above.
        If Mid(strVectorOpciones, 5, 1) = "1" Then
            PorDiaLocAnalíticoToolStripMenuItem.Enabled = True
        Else
            PorDiaLocAnalíticoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 6, 1) = "1" Then
            PorDiaLocFormasDePagoToolStripMenuItem.Enabled = True
        Else
            PorDiaLocFormasDePagoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 7, 1) = "1" Then
            PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Enabled = True
        Else
            PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 8, 1) = "1" Then
            PorDiaLocPorTipoDePluToolStripMenuItem.Enabled = True
        Else
            PorDiaLocPorTipoDePluToolStripMenuItem.Enabled = False

        End If
        ' Positions 9 to 13 drive the PorDiaPlu items.
        If Mid(strVectorOpciones, 9, 1) = "1" Then
            PorDiaPluPorSupercategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaPluPorSupercategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 10, 1) = "1" Then
            PorDiaPluPorCategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaPluPorCategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 11, 1) = "1" Then
            PorDiaPluPorSubcategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaPluPorSubcategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 12, 1) = "1" Then
            PorDiaPluPoePluToolStripMenuItem.Enabled = True
        Else
            PorDiaPluPoePluToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 13, 1) = "1" Then
            PorDiaPluPluEmpleadoToolStripMenuItem.Enabled = True
        Else
            PorDiaPluPluEmpleadoToolStripMenuItem.Enabled = False

        End If
        ' Position 14 is never read in this method, so the numbering jumps from 13 to 15 and a
        ' character there has no effect on the menu. Positions 15 to 21 then drive the PorDiaEmp
        ' items.
        If Mid(strVectorOpciones, 15, 1) = "1" Then
            PorDiaEmpAnalíticoToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpAnalíticoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 16, 1) = "1" Then
            PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 17, 1) = "1" Then
            PorDiaEmpPorSupercategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpPorSupercategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 18, 1) = "1" Then
            PorDiaEmpPorCategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpPorCategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 19, 1) = "1" Then
            PorDiaEmpPorSubcategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpPorSubcategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 20, 1) = "1" Then
            PorDiaEmpPorPluToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpPorPluToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 21, 1) = "1" Then
            PorDiaEmpEmpleadoPluToolStripMenuItem.Enabled = True
        Else
            PorDiaEmpEmpleadoPluToolStripMenuItem.Enabled = False

        End If

        ' Positions 22 to 26 drive the PorDiaHor items. The related
        ' PorDiaHorAnaliticolLocalización item is read much later, at position 86, so position
        ' order does not follow the menu's grouping.
        If Mid(strVectorOpciones, 22, 1) = "1" Then
            PorDiaHorAnaliticoToolStripMenuItem.Enabled = True
        Else
            PorDiaHorAnaliticoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 23, 1) = "1" Then
            PorDiaHorPorSupercategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaHorPorSupercategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 24, 1) = "1" Then
            PorDiaHorPorCategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaHorPorCategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 25, 1) = "1" Then
            PorDiaHorPorSubcategoriaToolStripMenuItem.Enabled = True
        Else
            PorDiaHorPorSubcategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 26, 1) = "1" Then
            PorDiaHorPorPluToolStripMenuItem.Enabled = True
        Else
            PorDiaHorPorPluToolStripMenuItem.Enabled = False

        End If
        ' Positions 27 to 34 drive the Resumen items. ResumenPorHoraLocalización is read
        ' separately at position 88.
        If Mid(strVectorOpciones, 27, 1) = "1" Then
            ResumenPorSupercategoriaToolStripMenuItem.Enabled = True
        Else
            ResumenPorSupercategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 28, 1) = "1" Then
            ResumenPorCategoriaToolStripMenuItem.Enabled = True
        Else
            ResumenPorCategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 29, 1) = "1" Then
            ResumenPorSubcategoriaToolStripMenuItem.Enabled = True
        Else
            ResumenPorSubcategoriaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 30, 1) = "1" Then
            ResumenPorPluToolStripMenuItem.Enabled = True
        Else
            ResumenPorPluToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 31, 1) = "1" Then
            ResumenPorEmpleadoToolStripMenuItem.Enabled = True
        Else
            ResumenPorEmpleadoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 32, 1) = "1" Then
            ResumenPorHoraToolStripMenuItem.Enabled = True
        Else
            ResumenPorHoraToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 33, 1) = "1" Then
            ResumenPorLocaliToolStripMenuItem.Enabled = True
        Else
            ResumenPorLocaliToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 34, 1) = "1" Then
            ResumenPorTipoToolStripMenuItem.Enabled = True
        Else
            ResumenPorTipoToolStripMenuItem.Enabled = False

        End If
        ' Positions 35 to 56 drive the Anual items, grouped by name in this order: Ventas,
        ' Promedio, Ventas counts, Canc, Cort and Plus.
        If Mid(strVectorOpciones, 35, 1) = "1" Then
            AnualVentasNetasToolStripMenuItem.Enabled = True
        Else
            AnualVentasNetasToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 36, 1) = "1" Then
            AnualVentasIvaToolStripMenuItem.Enabled = True
        Else
            AnualVentasIvaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 37, 1) = "1" Then
            AnualVentasNetasconIvaToolStripMenuItem.Enabled = True
        Else
            AnualVentasNetasconIvaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 38, 1) = "1" Then
            AnualVentasPropinasPorImporteToolStripMenuItem.Enabled = True
        Else
            AnualVentasPropinasPorImporteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 39, 1) = "1" Then
            AnualVentasPropinasPorPorcentajeToolStripMenuItem.Enabled = True
        Else
            AnualVentasPropinasPorPorcentajeToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 40, 1) = "1" Then
            AnualPromedioPorCuentaToolStripMenuItem.Enabled = True
        Else
            AnualPromedioPorCuentaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 41, 1) = "1" Then
            AnualPromedioPorNotaToolStripMenuItem.Enabled = True
        Else
            AnualPromedioPorNotaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 42, 1) = "1" Then
            AnualPromedioPorClienteToolStripMenuItem.Enabled = True
        Else
            AnualPromedioPorClienteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 43, 1) = "1" Then
            AnualVentasCuentasToolStripMenuItem.Enabled = True
        Else
            AnualVentasCuentasToolStripMenuItem.Enabled = False

        End If

        ' Position 44 continues the AnualVentas counts begun at 43. The blank line before this
        ' block marks no change in the pattern.
        If Mid(strVectorOpciones, 44, 1) = "1" Then
            AnualVentasNotasToolStripMenuItem.Enabled = True
        Else
            AnualVentasNotasToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 45, 1) = "1" Then
            AnualVentasClientesToolStripMenuItem.Enabled = True
        Else
            AnualVentasClientesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 46, 1) = "1" Then
            AnualCancPorImporteToolStripMenuItem.Enabled = True
        Else
            AnualCancPorImporteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 47, 1) = "1" Then
            AnualCancPoePluToolStripMenuItem.Enabled = True
        Else
            AnualCancPoePluToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 48, 1) = "1" Then
            AnualCancPorNúmeroToolStripMenuItem.Enabled = True
        Else
            AnualCancPorNúmeroToolStripMenuItem.Enabled = False

        End If

        ' Positions 49 and 50 complete the AnualCanc group begun at 46; position 51 starts
        ' AnualCort.
        If Mid(strVectorOpciones, 49, 1) = "1" Then
            AnualCancPorPromedioToolStripMenuItem.Enabled = True
        Else
            AnualCancPorPromedioToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 50, 1) = "1" Then
            AnualCancPorPorcentajeToolStripMenuItem.Enabled = True
        Else
            AnualCancPorPorcentajeToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 51, 1) = "1" Then
            AnualCortPorImporteToolStripMenuItem.Enabled = True
        Else
            AnualCortPorImporteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 52, 1) = "1" Then
            ANualCortPorNúmeroToolStripMenuItem.Enabled = True
        Else
            ANualCortPorNúmeroToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 53, 1) = "1" Then
            AnualCortPorPorcentajeToolStripMenuItem.Enabled = True
        Else
            AnualCortPorPorcentajeToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 54, 1) = "1" Then
            AnualPlusPlusVendidosToolStripMenuItem.Enabled = True
        Else
            AnualPlusPlusVendidosToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 55, 1) = "1" Then
            AnualPlusPlusDiferentesToolStripMenuItem.Enabled = True
        Else
            AnualPlusPlusDiferentesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 56, 1) = "1" Then
            AnualPlusPlusRotaciónMenúToolStripMenuItem.Enabled = True
        Else
            AnualPlusPlusRotaciónMenúToolStripMenuItem.Enabled = False

        End If
        ' Positions 57 to 64 drive the Conc items. The ConcVebtas spelling at 58 is the item's
        ' actual field name and must be used as written.
        If Mid(strVectorOpciones, 57, 1) = "1" Then
            ConcVentasAnalAnalíticoToolStripMenuItem.Enabled = True
        Else
            ConcVentasAnalAnalíticoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 58, 1) = "1" Then
            ConcVebtasAnalPorHoraToolStripMenuItem.Enabled = True
        Else
            ConcVebtasAnalPorHoraToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 59, 1) = "1" Then
            ConcVentasAnalPorPluToolStripMenuItem.Enabled = True
        Else
            ConcVentasAnalPorPluToolStripMenuItem.Enabled = False

        End If

        If Mid(strVectorOpciones, 60, 1) = "1" Then
            ConcInfEnUnidadesToolStripMenuItem.Enabled = True
        Else
            ConcInfEnUnidadesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 61, 1) = "1" Then
            ConcInfEnImporteToolStripMenuItem.Enabled = True
        Else
            ConcInfEnImporteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 62, 1) = "1" Then
            ConcRepDiarioToolStripMenuItem.Enabled = True
        Else
            ConcRepDiarioToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 63, 1) = "1" Then
            ConcRepAnualToolStripMenuItem.Enabled = True
        Else
            ConcRepAnualToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 64, 1) = "1" Then
            ConcRepComparativoAnuaToolStripMenuItem.Enabled = True
        Else
            ConcRepComparativoAnuaToolStripMenuItem.Enabled = False

        End If
        ' Position 65 controls ParámetrosToolStripMenuItem. Positions 66 and 67 control two
        ' ReporteAnual items.
        If Mid(strVectorOpciones, 65, 1) = "1" Then
            ParámetrosToolStripMenuItem.Enabled = True
        Else
            ParámetrosToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 66, 1) = "1" Then
            ReporteAnualanalíticoConcentradoToolStripMenuItem.Enabled = True
        Else
            ReporteAnualanalíticoConcentradoToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 67, 1) = "1" Then
            ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Enabled = True
        Else
            ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Enabled = False

        End If
        ' Positions 68 to 70 control the salon, group and PLU-to-group assignment items.
        If Mid(strVectorOpciones, 68, 1) = "1" Then
            AltaDeSalonesToolStripMenuItem.Enabled = True
        Else
            AltaDeSalonesToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 69, 1) = "1" Then
            GruposToolStripMenuItem.Enabled = True
        Else
            GruposToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 70, 1) = "1" Then
            AsignarPlusAGruposToolStripMenuItem.Enabled = True
        Else
            AsignarPlusAGruposToolStripMenuItem.Enabled = False

        End If

        ' Positions 71 to 73 control EnUnidadesToolStripMenuItem1, EnImporteToolStripMenuItem1 and
        ' CrearReporteDeVentasPersonalizado. The trailing 1 is part of the field names bound here.
        If Mid(strVectorOpciones, 71, 1) = "1" Then
            EnUnidadesToolStripMenuItem1.Enabled = True
        Else
            EnUnidadesToolStripMenuItem1.Enabled = False

        End If
        If Mid(strVectorOpciones, 72, 1) = "1" Then
            EnImporteToolStripMenuItem1.Enabled = True
        Else
            EnImporteToolStripMenuItem1.Enabled = False

        End If
        If Mid(strVectorOpciones, 73, 1) = "1" Then
            CrearReporteDeVentasPersonalizadoToolStripMenuItem.Enabled = True
        Else
            CrearReporteDeVentasPersonalizadoToolStripMenuItem.Enabled = False

        End If
        ' Positions 74 to 76 control CierreAnual and the two DíasAnteriores items, each by its own
        ' flag, independent of the others.
        If Mid(strVectorOpciones, 74, 1) = "1" Then
            CierreAnualToolStripMenuItem.Enabled = True
        Else
            CierreAnualToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 75, 1) = "1" Then
            AcumularDíasAnterioresToolStripMenuItem.Enabled = True
        Else
            AcumularDíasAnterioresToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 76, 1) = "1" Then
            BorrarDíasAnterioresToolStripMenuItem.Enabled = True
        Else
            BorrarDíasAnterioresToolStripMenuItem.Enabled = False

        End If
        ' Positions 77 and 78 control ConsultarSeguridad and BorrarSeguridad separately. A "1" at
        ' 78 with anything else at 77 leaves only the Borrar item usable.
        If Mid(strVectorOpciones, 77, 1) = "1" Then
            ConsultarSeguridadToolStripMenuItem.Enabled = True
        Else
            ConsultarSeguridadToolStripMenuItem.Enabled = False

        End If

        If Mid(strVectorOpciones, 78, 1) = "1" Then
            BorrarSeguridadToolStripMenuItem.Enabled = True
        Else
            BorrarSeguridadToolStripMenuItem.Enabled = False

        End If
        ' Positions 79 to 82 control ALtaDePromotores and the three Reporte items that follow.
        If Mid(strVectorOpciones, 79, 1) = "1" Then
            ALtaDePromotoresToolStripMenuItem.Enabled = True
        Else
            ALtaDePromotoresToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 80, 1) = "1" Then
            ReporteDetalleToolStripMenuItem.Enabled = True
        Else
            ReporteDetalleToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 81, 1) = "1" Then
            ReporteResúmenToolStripMenuItem.Enabled = True
        Else
            ReporteResúmenToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 82, 1) = "1" Then
            ReporteAnualToolStripMenuItem.Enabled = True
        Else
            ReporteAnualToolStripMenuItem.Enabled = False

        End If
        ' Positions 83 to 85 control AltaToolStripMenuItem, ReporteToolStripMenuItem and
        ' AltaDeServidorSmtpEmisorYM.
        If Mid(strVectorOpciones, 83, 1) = "1" Then
            AltaToolStripMenuItem.Enabled = True
        Else
            AltaToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 84, 1) = "1" Then
            ReporteToolStripMenuItem.Enabled = True
        Else
            ReporteToolStripMenuItem.Enabled = False

        End If
        If Mid(strVectorOpciones, 85, 1) = "1" Then
            AltaDeServidorSmtpEmisorYMToolStripMenuItem.Enabled = True
        Else
            AltaDeServidorSmtpEmisorYMToolStripMenuItem.Enabled = False

        End If

        ' Position 86 is the last plain menu flag before the non-menu value at 87.
        If Mid(strVectorOpciones, 86, 1) = "1" Then
            PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Enabled = True
        Else
            PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Enabled = False

        End If

        ' Mid returns one character and CInt converts a digit such as "3" to 3. A letter, or the
        ' empty string returned when the flag string is shorter than 87 characters, throws
        ' instead. The catch turns any such failure into 0, so a bad or missing character never
        ' stops the rest of the method from running.
        Try
            mPre = CInt(Mid(strVectorOpciones, 87, 1))
        Catch ex As Exception
            mPre = 0
        End Try
        ' When mMet equals 1, the value read from position 87 is discarded and mPre is forced to
        ' 0. This test must stay after the Try block, or the read would overwrite the forced
        ' value.
        If mMet = 1 Then mPre = 0


        ' Position 88 follows the non-menu position 87 and uses the same "1" test as the other
        ' menu flags.
        If Mid(strVectorOpciones, 88, 1) = "1" Then
            ResumenPorHoraLocalizaciónToolStripMenuItem.Enabled = True
        Else
            ResumenPorHoraLocalizaciónToolStripMenuItem.Enabled = False
        End If


        'modAutorizaciones


        Dim posicion As Int32 = 42
        Dim dd As String

        ' fecVenc and difDias are only assigned when the flag below is "1"; otherwise they are
        ' never read.
        Dim fecVenc As Date
        Dim difDias As Integer
        ' posicion selects both the flag character in modAutorizaciones and the matching date slot
        ' in strFechaPruebaSS, so changing it moves both together. The flag is tested first, and
        ' when it is not "1" the date table is not touched at all.
        If Mid(modAutorizaciones, posicion, 1) = "1" Then
            ' Each slot in strFechaPruebaSS is 10 characters wide, so slot p starts at 10*(p-1)+1.
            ' For posicion 42 that is 10*41+1 = 411, and characters 411 to 420 are copied into dd.
            ' If strFechaPruebaSS is shorter than that, Mid yields a short or empty dd.
            dd = Mid(strFechaPruebaSS, 10 * (posicion - 1) + 1, 10)
            ' dd is read as a day in characters 1 and 2, a month in 4 and 5 and a year in 7 to 10;
            ' characters 3 and 6 are skipped as separators. Val stops at the first non-numeric
            ' character and returns 0 for text it cannot read, rather than throwing as CInt alone
            ' would.
            fecVenc = DateSerial(CInt(Val(Mid(dd, 7, 4))), CInt(Val(Mid(dd, 4, 2))), CInt(Val(Mid(dd, 1, 2))))
            ' DateDiff with DateInterval.Day counts whole days from today to fecVenc. A date three
            ' days ahead gives 3, today gives 0, and yesterday gives -1.
            difDias = CInt(DateDiff(DateInterval.Day, Today, fecVenc))
            ' The test is strictly greater than zero, so the option stays usable only up to the
            ' day before the stored date. On the date itself difDias is 0 and the Else branch
            ' disables it.
            If difDias > 0 Then

                ' The enabled case also switches the label to blue with an "authorized" text and
                ' tooltip. These are set on every call, so the label always reflects the latest
                ' check.
                PromotoresDeVentaToolStripMenuItem.Enabled = True
                lblMsgIde.ForeColor = Color.Blue
                lblMsgIde.Text = "Promotores de Venta Autorizado"
                ToolTip1.SetToolTip(lblMsgIde, "Licencia autorizada.")
            Else

                ' The expired case and the flag-off case below disable the same item and show the
                ' same red text. They differ only in the tooltip, which here adds a second line,
                ' after Chr(13), saying the trial period has ended.
                lblMsgIde.ForeColor = Color.Red
                PromotoresDeVentaToolStripMenuItem.Enabled = False
                lblMsgIde.Text = "Promotores de Venta No Autorizado"
                ToolTip1.SetToolTip(lblMsgIde, "Esta opción requiere licencia." & Chr(13) & "El período de prueba, terminó.")

            End If
        Else
            ' When position 42 of modAutorizaciones is not "1", including when that string is too
            ' short to reach it, the date is never consulted. The tooltip then only says a license
            ' is required.
            lblMsgIde.ForeColor = Color.Red
            PromotoresDeVentaToolStripMenuItem.Enabled = False
            lblMsgIde.Text = "Promotores de Venta No Autorizado"
            ToolTip1.SetToolTip(lblMsgIde, "Esta opción requiere licencia.")
        End If


    End Sub

End Class
