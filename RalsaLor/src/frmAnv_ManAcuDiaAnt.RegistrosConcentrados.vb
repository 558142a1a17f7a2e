' Reads one total at a time into the decVecVta slot indexed by intMes, then writes slots 1 through
' 12 to a table as a single row, using SQL statements built as text. Suma_Concentrados and
' Suma_ConcentradosPlu run whatever query the caller has already put in strAnv. The Graba methods
' choose a table (intLoc 0 against any other value picks between the plain and the concentrated
' tables), build an UPDATE or INSERT, and pass it on through the adapter command and strDatos. For
' the hourly concentrated table, Leer_TitConcHora first sets bolExisteRegistro, which decides
' between inserting and updating.
Option Strict Off
Option Explicit On
Imports System.data.sqlclient
Partial Public Class frmAnv_ManAcuDiaAnt
	Inherits System.Windows.Forms.Form
	
	'Conection con la BD
	'Almacena productos (AnvPluC) y (AnvPluLocC)
	'Adaptador de datos
	'Comando para los datos
	Dim cmdAnv As SqlCommand
	'String para los querys (Titulos y Titulos de Concentracion)
	
	'Declaraciones para leer concentrado
	
	Dim decVecVta() As Decimal
	''' <summary>
	''' Runs strAnv as a scalar query on cnnBDAnv and stores the result in decVecVta(intMes), so
	''' strAnv, intMes and the array size must be set first. A DBNull result, such as a SUM over no
	''' rows, stores 0. If intMes is outside the array, the handlers' own assignments also throw,
	''' and the outermost Catch absorbs the error without reporting it.
	''' </summary>
	Private Sub Suma_Concentrados()
		Dim objResult As Object
		Try
			cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
			Try
				Try
					objResult = cmdAnv.ExecuteScalar()
					If IsDBNull(objResult) Then
						decVecVta(intMes) = 0
					Else
						' CDec of a non-numeric result throws, and the handler below stores 0.
						decVecVta(intMes) = CDec(objResult)
					End If
				Catch exc As Exception
					' Any failure in the query or the conversion stores 0 and is reported.
					decVecVta(intMes) = 0
					Avisar_Error(exc)
				End Try
			Catch exc As Exception
				decVecVta(intMes) = 0
			End Try
		Catch exc As Exception
		Finally
			cmdAnv.Dispose()
		End Try
	End Sub
	
	''' <summary>
	''' Same as Suma_Concentrados, except that the query runs on cnnBDAnvPlu.
	''' </summary>
	Private Sub Suma_ConcentradosPlu()
		Dim objResult As Object
		Try
			cmdAnv = New SqlCommand(strAnv, cnnBDAnvPlu)
			Try
				Try
					objResult = cmdAnv.ExecuteScalar()
					If IsDBNull(objResult) Then
						decVecVta(intMes) = 0
					Else
						decVecVta(intMes) = CDec(objResult)
					End If
				Catch exc As Exception
					decVecVta(intMes) = 0
					Avisar_Error(exc)
				End Try
			Catch exc As Exception
				decVecVta(intMes) = 0
			End Try
		Catch exc As Exception
		Finally
			cmdAnv.Dispose()
		End Try
	End Sub
	
	''' <summary>
	''' Writes decVecVta(1) to decVecVta(12) into existing rows; slot 0 is never written. With
	''' intLoc 0 it targets the AnvTit row keyed by strRep. Otherwise it targets the AnvTitConc row
	''' keyed by strRepLoc and also sets the Ord and Sel columns. Being an UPDATE, a key that
	''' matches no row changes nothing.
	''' </summary>
	Private Sub Graba_Registro()
		If intLoc = 0 Then
			Try
				strAnv = "UPDATE AnvTit SET AnvTit_01 = " & PreparaStr(CStr(decVecVta(1))) & " ,AnvTit_02 = " & PreparaStr(CStr(decVecVta(2))) & " ,AnvTit_03 = " & PreparaStr(CStr(decVecVta(3))) & " ,AnvTit_04 = " & PreparaStr(CStr(decVecVta(4))) & " ,AnvTit_05 = " & PreparaStr(CStr(decVecVta(5))) & " ,AnvTit_06 = " & PreparaStr(CStr(decVecVta(6))) & " ,AnvTit_07 = " & PreparaStr(CStr(decVecVta(7))) & " ,AnvTit_08 = " & PreparaStr(CStr(decVecVta(8))) & " ,AnvTit_09 = " & PreparaStr(CStr(decVecVta(9))) & " ,AnvTit_10 = " & PreparaStr(CStr(decVecVta(10))) & " ,AnvTit_11 = " & PreparaStr(CStr(decVecVta(11))) & " ,AnvTit_12 = " & PreparaStr(CStr(decVecVta(12))) & " WHERE AnvTit_Rep = " & PreparaStr(strRep)
				' The statement goes both on the adapter's UpdateCommand and into strDatos, the
				' two shared fields set before Actualiza_datos runs.
				dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
				strDatos = strAnv
				Actualiza_datos()
			Catch exc As Exception
				' The message is kept only in this local, so a failed update is not reported.
				Dim strError As String
				strError = exc.Message
			Finally
				' dapAnv is disposed in Finally, so it is released after every write attempt,
				' successful or not.
				dapAnv.Dispose()
			End Try
		Else
			Try
				strAnv = "UPDATE AnvTitConc SET AnvTitConc_01 = " & PreparaStr(CStr(decVecVta(1))) & " ,AnvTitConc_02 = " & PreparaStr(CStr(decVecVta(2))) & " ,AnvTitConc_03 = " & PreparaStr(CStr(decVecVta(3))) & " ,AnvTitConc_04 = " & PreparaStr(CStr(decVecVta(4))) & " ,AnvTitConc_05 = " & PreparaStr(CStr(decVecVta(5))) & " ,AnvTitConc_06 = " & PreparaStr(CStr(decVecVta(6))) & " ,AnvTitConc_07 = " & PreparaStr(CStr(decVecVta(7))) & " ,AnvTitConc_08 = " & PreparaStr(CStr(decVecVta(8))) & " ,AnvTitConc_09 = " & PreparaStr(CStr(decVecVta(9))) & " ,AnvTitConc_10 = " & PreparaStr(CStr(decVecVta(10))) & " ,AnvTitConc_11 = " & PreparaStr(CStr(decVecVta(11))) & " ,AnvTitConc_12 = " & PreparaStr(CStr(decVecVta(12))) & " ,AnvTitConc_Ord = " & PreparaStr(strOrd) & " ,AnvTitConc_Sel = " & PreparaStr(StrSel) & " WHERE AnvTitConc_RepLoc = " & PreparaStr(strRepLoc)
				dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
				strDatos = strAnv
				Actualiza_datos()
			Catch exc As Exception
			Finally
				dapAnv.Dispose()
			End Try
		End If
	End Sub
	
	''' <summary>
	''' Checks whether AnvHorC holds a row keyed by strHorLoc and reports the answer only through
	''' bolExisteRegistro.
	''' </summary>
	Private Sub Leer_TitConcHora()
		' Starts as False, so a failed lookup is reported and treated as a missing row.
		bolExisteRegistro = False
		' Cleared so that, if ExecuteReader throws, the Finally block does not close a reader left
		' over from an earlier call.
		darDatos = Nothing
		Try
			strAnv = "SELECT * FROM AnvHorC WHERE AnvHorC_RepLoc = " & PreparaStr(strHorLoc)
			cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
			darDatos = cmdDatos.ExecuteReader()
			' Only the first row matters; further rows with the same key do not change the result.
			If darDatos.HasRows Then
				If darDatos.Read() Then
					bolExisteRegistro = True
				End If
			End If
		Catch exc As Exception
			Avisar_Error(exc)
		Finally
			cmdDatos.Dispose()
			' Closing the reader frees cnnBDAnv, which cannot run another command while a reader
			' is still open on it.
			If darDatos IsNot Nothing Then darDatos.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Inserts into AnvPluC a row of 15 values in this fixed order: the strPlu key, strNol, strNoc,
	''' then the twelve slots. It relies on the table's column order because no column list is
	''' given.
	''' </summary>
	Private Sub Graba_RegistroPlu()
		Try
			' Runs before strNol and strNoc are read into the statement.
			Valida_Nombres()
			' strPlu is read as the key and then overwritten with the statement text, so it no
			' longer holds the key after this call.
			strPlu = "INSERT INTO AnvPluC VALUES (" & PreparaStr(strPlu) & "," & PreparaStr(strNol) & "," & PreparaStr(strNoc) & "," & PreparaStr(CStr(decVecVta(1))) & "," & PreparaStr(CStr(decVecVta(2))) & "," & PreparaStr(CStr(decVecVta(3))) & "," & PreparaStr(CStr(decVecVta(4))) & "," & PreparaStr(CStr(decVecVta(5))) & "," & PreparaStr(CStr(decVecVta(6))) & "," & PreparaStr(CStr(decVecVta(7))) & "," & PreparaStr(CStr(decVecVta(8))) & "," & PreparaStr(CStr(decVecVta(9))) & "," & PreparaStr(CStr(decVecVta(10))) & "," & PreparaStr(CStr(decVecVta(11))) & "," & PreparaStr(CStr(decVecVta(12))) & ")"
			dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
			strDatos = strPlu
			' Any failure ends in the empty Catch and is not reported.
			Actualiza_datosPlu()
		Catch exc As Exception
		Finally
			dapAnv.Dispose()
		End Try
	End Sub
	
	
	'*************************************************************************************************
	'GRABA DATOS EN AnvPLULOCC
	'*************************************************************************************************
	Private Sub Graba_RegistroPluLoc()
		' Inserts 17 values into AnvPluLocC in this order: the strPluLoc key, strNumPlu, strLoc,
		' strNol, strNoc, then the twelve slots. Like Graba_RegistroPlu, it overwrites strPlu with
		' the statement text.
		Try
			Valida_Nombres()
			strPlu = "INSERT INTO AnvPluLocC VALUES (" & PreparaStr(strPluLoc) & "," & PreparaStr(strNumPlu) & "," & PreparaStr(strLoc) & "," & PreparaStr(strNol) & "," & PreparaStr(strNoc) & "," & PreparaStr(CStr(decVecVta(1))) & "," & PreparaStr(CStr(decVecVta(2))) & "," & PreparaStr(CStr(decVecVta(3))) & "," & PreparaStr(CStr(decVecVta(4))) & "," & PreparaStr(CStr(decVecVta(5))) & "," & PreparaStr(CStr(decVecVta(6))) & "," & PreparaStr(CStr(decVecVta(7))) & "," & PreparaStr(CStr(decVecVta(8))) & "," & PreparaStr(CStr(decVecVta(9))) & "," & PreparaStr(CStr(decVecVta(10))) & "," & PreparaStr(CStr(decVecVta(11))) & "," & PreparaStr(CStr(decVecVta(12))) & ")"
			dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
			strDatos = strPlu
			Actualiza_datosPlu()
		Catch exc As Exception
		Finally
			dapAnv.Dispose()
		End Try
	End Sub
	
	'***************************************************
	'Graba registro en AnvPluLocUC
	'***************************************************
	Private Sub Graba_RegistroPluLocU()
		' Same column layout and order as Graba_RegistroPluLoc, but the target table is
		' AnvPluLocUC.
		Try
			Valida_Nombres()
			strPlu = "INSERT INTO AnvPluLocUC VALUES (" & PreparaStr(strPluLoc) & "," & PreparaStr(strNumPlu) & "," & PreparaStr(strLoc) & "," & PreparaStr(strNol) & "," & PreparaStr(strNoc) & "," & PreparaStr(CStr(decVecVta(1))) & "," & PreparaStr(CStr(decVecVta(2))) & "," & PreparaStr(CStr(decVecVta(3))) & "," & PreparaStr(CStr(decVecVta(4))) & "," & PreparaStr(CStr(decVecVta(5))) & "," & PreparaStr(CStr(decVecVta(6))) & "," & PreparaStr(CStr(decVecVta(7))) & "," & PreparaStr(CStr(decVecVta(8))) & "," & PreparaStr(CStr(decVecVta(9))) & "," & PreparaStr(CStr(decVecVta(10))) & "," & PreparaStr(CStr(decVecVta(11))) & "," & PreparaStr(CStr(decVecVta(12))) & ")"
			dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
			strDatos = strPlu
			Actualiza_datosPlu()
		Catch exc As Exception
		Finally
			dapAnv.Dispose()
		End Try
	End Sub
	
	Private Sub Graba_RegistroHora()
		' With intLoc 0, only an update of the AnvHor row keyed by strHor is tried. Any other
		' value does an insert-or-update on AnvHorC keyed by strHorLoc.
		If intLoc = 0 Then
			Try
				strAnv = "UPDATE AnvHor SET AnvHor_01 = " & PreparaStr(CStr(decVecVta(1))) & " ,AnvHor_02 = " & PreparaStr(CStr(decVecVta(2))) & " ,AnvHor_03 = " & PreparaStr(CStr(decVecVta(3))) & " ,AnvHor_04 = " & PreparaStr(CStr(decVecVta(4))) & " ,AnvHor_05 = " & PreparaStr(CStr(decVecVta(5))) & " ,AnvHor_06 = " & PreparaStr(CStr(decVecVta(6))) & " ,AnvHor_07 = " & PreparaStr(CStr(decVecVta(7))) & " ,AnvHor_08 = " & PreparaStr(CStr(decVecVta(8))) & " ,AnvHor_09 = " & PreparaStr(CStr(decVecVta(9))) & " ,AnvHor_10 = " & PreparaStr(CStr(decVecVta(10))) & " ,AnvHor_11 = " & PreparaStr(CStr(decVecVta(11))) & " ,AnvHor_12 = " & PreparaStr(CStr(decVecVta(12))) & " WHERE AnvHor_Hor = " & PreparaStr(strHor)
				dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
				strDatos = strAnv
				Actualiza_datos()
			Catch exc As Exception
			Finally
				dapAnv.Dispose()
			End Try
		Else
			' Must run before the branch below. Its reader is already closed when it returns, so
			' the next statement can use the connection. A failed lookup leaves bolExisteRegistro
			' False, which leads to an insert.
			Leer_TitConcHora()
			If Not bolExisteRegistro Then
				Try
					' The positional order is strHorLoc, strHor, strLoc, then the twelve slots,
					' for 15 values in all.
					strAnv = "INSERT INTO AnvHorC VALUES (" & PreparaStr(strHorLoc) & "," & PreparaStr(strHor) & "," & PreparaStr(strLoc) & "," & PreparaStr(CStr(decVecVta(1))) & "," & PreparaStr(CStr(decVecVta(2))) & "," & PreparaStr(CStr(decVecVta(3))) & "," & PreparaStr(CStr(decVecVta(4))) & "," & PreparaStr(CStr(decVecVta(5))) & "," & PreparaStr(CStr(decVecVta(6))) & "," & PreparaStr(CStr(decVecVta(7))) & "," & PreparaStr(CStr(decVecVta(8))) & "," & PreparaStr(CStr(decVecVta(9))) & "," & PreparaStr(CStr(decVecVta(10))) & "," & PreparaStr(CStr(decVecVta(11))) & "," & PreparaStr(CStr(decVecVta(12))) & ")"
					dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnvPlu)
					strDatos = strAnv
					Actualiza_datos()
				Catch exc As Exception
				Finally
					dapAnv.Dispose()
				End Try
			Else
				Try
					' Uses the same strHorLoc key as the lookup, so it updates the row that
					' Leer_TitConcHora found.
					strAnv = "UPDATE AnvHorC SET AnvHorC_01 = " & PreparaStr(CStr(decVecVta(1))) & " ,AnvHorC_02 = " & PreparaStr(CStr(decVecVta(2))) & " ,AnvHorC_03 = " & PreparaStr(CStr(decVecVta(3))) & " ,AnvHorC_04 = " & PreparaStr(CStr(decVecVta(4))) & " ,AnvHorC_05 = " & PreparaStr(CStr(decVecVta(5))) & " ,AnvHorC_06 = " & PreparaStr(CStr(decVecVta(6))) & " ,AnvHorC_07 = " & PreparaStr(CStr(decVecVta(7))) & " ,AnvHorC_08 = " & PreparaStr(CStr(decVecVta(8))) & " ,AnvHorC_09 = " & PreparaStr(CStr(decVecVta(9))) & " ,AnvHorC_10 = " & PreparaStr(CStr(decVecVta(10))) & " ,AnvHorC_11 = " & PreparaStr(CStr(decVecVta(11))) & " ,AnvHorC_12 = " & PreparaStr(CStr(decVecVta(12))) & " WHERE AnvHorC_RepLoc = " & PreparaStr(strHorLoc)
					dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
					strDatos = strAnv
					Actualiza_datos()
				Catch exc As Exception
				Finally
					dapAnv.Dispose()
				End Try
			End If
		End If
	End Sub
	
End Class
