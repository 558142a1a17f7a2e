' Adds each row of davCdx2 into per-store, per-type arrays. Then, for stores 1 through 9, it
' splits each store's adjustment total (a94) across types in proportion to their sales and inserts
' one AnvTipLoc row for each type with a nonzero amount. The first loop must run before the
' second, because the second reads only the arrays the first filled.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmAnv_ManAcuDiaAntPdv
	Inherits System.Windows.Forms.Form

	Private Sub Grabar_AnvTipLoc()
		PBar1.PerformStep()
		For intI = 0 To davCdx2.Count - 1
			Try
				strNumPlu = CStr(davCdx2(intI).Item("aPlu"))
			Catch ex As Exception
				strNumPlu = CStr(0)
			End Try
			Try
				decCanPlu = CDec(davCdx2(intI).Item("aCan"))
			Catch ex As Exception
				decCanPlu = CDec(0)
			End Try
			Try
				' A row with no readable aLoc counts for store 1; a non-numeric store value gives
				' index 0 through Val.
				strLoc = CStr(davCdx2(intI).Item("aLoc"))
			Catch ex As Exception
				strLoc = "1"
			End Try
			intLoc = CInt(Val(strLoc))
			Try
				decSubCalc = CDec(davCdx2(intI).Item("aSubCalc"))
			Catch ex As Exception
				decSubCalc = CDec(0)
			End Try
			Try
				decIvaCalc = CDec(davCdx2(intI).Item("aIvaCalc"))
			Catch ex As Exception
				decIvaCalc = CDec(0)
			End Try
			Try
				decIepsCalc = CDec(davCdx2(intI).Item("aIepsCalc"))
			Catch ex As Exception
				decIepsCalc = CDec(0)
			End Try
			Try
				decDscCalc = CDec(davCdx2(intI).Item("aDscCalc"))
			Catch ex As Exception
				decDscCalc = CDec(0)
			End Try
			' The first digit of the PLU picks a position in modVecPrm. For example, PLU "31234"
			' takes the third character as strTip. A PLU starting with 0, or a missing one, gives
			' 0 and the row is skipped.
			intSup = CInt(Val(Mid(strNumPlu, 1, 1)))
			Try
				strVod = CStr(davCdx2(intI).Item("aVod").Trim)
			Catch ex As Exception
				strVod = ""
			End Try
			' Rows with aVod "V" are left out of every total.
			If strVod <> "V" Then
				If intSup <> 0 Then
					strTip = Mid(modVecPrm, intSup, 1)
					Call Define_intTip()
					Try
						decImpPlu = CDec(davCdx2(intI).Item("aSub"))
					Catch ex As Exception
						decImpPlu = CDec(0)
					End Try
					decVtaLocTip(intLoc, intTip) += decImpPlu
					' For example, sales of 100 at modIva 16 add 16 here.
					decIvaLocTip(intLoc, intTip) += decImpPlu * CDbl(modIva / 100)
					decPluLocTip(intLoc, intTip) += decCanPlu
					decSubCalcLocTip(intLoc, intTip) += decSubCalc
					decIvaCalcLocTip(intLoc, intTip) += decIvaCalc
					decIepsCalcLocTip(intLoc, intTip) += decIepsCalc
					decDscCalcLocTip(intLoc, intTip) += decDscCalc
				End If
			End If
		Next
		For intJ = 1 To 9
			strLoc = intJ.ToString
			strFiltro = "aLoc = " & PreparaStr(strLoc)
			Try
				decImpTot = CDec(datCta.Compute("SUM(aSub)", strFiltro))
			Catch ex As Exception
				decImpTot = CDec(0)
			End Try
			' A store whose sales sum is zero is skipped, and the next store is posted.
			' This check also keeps the division below from dividing by zero.
			If decImpTot = 0 Then
				Continue For
			End If
			strFiltro = "aLoc = " & PreparaStr(strLoc)
			Try
				decAjuImpTot = CDec(datCta.Compute("SUM(a94)", strFiltro))
			Catch ex As Exception
				decAjuImpTot = CDec(0)
			End Try
			' Every branch below overwrites this value before it is used.
			decImpTipo = decImpTot - decAjuImpTot
			intLoc = intJ
			For intTip = 1 To 3
				Call Define_strTip()
				strLocTipFecha = strLoc & strTip & strAaaammdd
				' For example, type sales 300 out of a store total of 1000, with an adjustment of
				' 50, give a share of 0.3 and a discount of 15.
				decPorDsc = decVtaLocTip(intLoc, intTip) / decImpTot
				decDscTem = decPorDsc * decAjuImpTot
				decDscTem = System.Math.Round(decDscTem, 4)
				' Continuing that example with tax included at 16: the net is (300 - 15) / 1.16 =
				' 245.6897 and the IVA is 39.3103.
				If decSubCalcLocTip(intLoc, intTip) = 0 Then
					If modIvaInc = "1" Then
						decImpTipo = CDbl((decVtaLocTip(intLoc, intTip) - decDscTem) / (1 + modIva / 100))
						decImpTipo = System.Math.Round(decImpTipo, 4)
						decIvaTipo = (decVtaLocTip(intLoc, intTip) - decDscTem) - decImpTipo
						decIvaTipo = System.Math.Round(decIvaTipo, 4)
					Else
						decImpTipo = decVtaLocTip(intJ, intTip)
						decIvaTipo = decIvaLocTip(intJ, intTip)
					End If
				Else
					decImpTipo = decSubCalcLocTip(intLoc, intTip)
					' IEPS is folded into the IVA column.
					decIvaTipo = decIvaCalcLocTip(intLoc, intTip) + decIepsCalcLocTip(intLoc, intTip)
				End If
				If decImpTipo <> 0 Then
					decPluTipo = decPluLocTip(intJ, intTip)
					intDifTipo = intPluDifTip(intTip)
					intMenTipo = intPluTip(intTip)
					Try
						strAnv = "INSERT INTO AnvTipLoc VALUES (" & PreparaStr(strLocTipFecha) & "," & PreparaStr(strLoc) & "," & PreparaStr(strTip) & "," & PreparaStr(strFechag) & "," & PreparaStr(CStr(decImpTipo)) & "," & PreparaStr(CStr(decIvaTipo)) & "," & PreparaStr(CStr(decPluTipo)) & "," & PreparaStr(CStr(intDifTipo)) & "," & PreparaStr(CStr(intMenTipo)) & ")"
						dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
						strDatos = strAnv
						Call Actualiza_datos()
					Catch ex As Exception
						' mMet 0 shows the error and 1 logs it; with other values it is dropped.
						' In every case the loop goes on to the next type.
						Select Case mMet
							Case 0
								MessageBox.Show(ex.Message.ToString)
							Case 1
								strMsgLog = ex.Message.ToString
								Call Grabar_ErrLog()
						End Select
					Finally
						dapAnv.Dispose()
					End Try
				End If
			Next
		Next
	End Sub
End Class
