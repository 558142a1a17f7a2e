' Moves point-of-sale files between a dated backup archive and three folders at the root of the
' current drive: the backup folder, TrfAnv and Pos. A backup named by strBKmmddaaaa is copied from
' the backup folder into TrfAnv and unzipped there. POS-B and POS-B.XXX in Pos can be saved as Bak
' copies, replaced from TrfAnv, and later restored from those copies. SNC_Export.exe produces
' PLUtoCSV.csv, which is then copied into TrfAnv; cleanup keeps VA-prefixed copies before deleting
' the working files. Most steps use bare file names, so each method first sets the current
' directory with ChDir. Separate lookups read the vwPluRp, vwRps and vwCtaRp views through
' cnnBDAnvPv2.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient


Imports System.IO
Imports Microsoft.Win32
Imports System.Text
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One archive object serves every extraction; it is opened and closed inside each call to
    ''' Descompacta_Bkmmddaaaa.
    ''' </summary>
    Private ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge
    Dim strZip As String
#Region " Código generado por el Diseñador de Windows Forms "
    ''' <summary>
    ''' Set True only when the backup archive is missing from TrfAnv; a failed extraction leaves it
    ''' False.
    ''' </summary>
    Dim bolError As Boolean
    Dim strPosb As String = "POS-B"
    Dim strPPosb As String
    Dim strPosbxxx As String = "POS-B.XXX"
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    Dim strOrder1 As String = "ORDER1"
    ' Carpetas en la raíz de la unidad del directorio actual, como las crean los arranques
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Dim strPathBak As String = Mid(CurDir(), 1, 2) & "\BDrive\ZBack"
    ''' <summary>
    ''' Scratch source and destination paths, overwritten by each copy step.
    ''' </summary>
    Dim strFue As String
    Dim strDes As String
    Dim strPathPos As String = Mid(CurDir(), 1, 2) & "\Pos"
    Dim strPtrRp As String
    Dim strCveProVta As String


    ''' <summary>
    ''' Created unopened here; ExecuteReader needs an open connection, while DataAdapter.Fill opens
    ''' and closes a closed connection itself.
    ''' </summary>
    Private cnnBDAnvPv2 As New SqlClient.SqlConnection
    Private proLoc As System.Diagnostics.Process
#End Region
    ''' <summary>
    ''' Sets bolExisteRegistro True only when vwRps has a row for strCveProVta; a query error is
    ''' swallowed and leaves it False.
    ''' </summary>
    Private Sub Leer_ProVta()
        bolExisteRegistro = False
        Try
            strVenta = "SELECT * FROM vwRps WHERE aCve = @aCve"
            cmdDatos = New SqlClient.SqlCommand(strVenta, cnnBDAnvPv2)
            ' A Nothing key is sent as an empty string, because AddWithValue cannot send Nothing
            ' as a value.
            cmdDatos.Parameters.AddWithValue("@aCve", If(strCveProVta, ""))
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows = True Then
                If darDatos.Read = True Then
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strPtrRp in vwPluRp and keeps the row's third column in strCveProVta, the key that
    ''' Leer_ProVta then reads.
    ''' </summary>
    Private Sub Buscar_mPluProVta()
        bolExisteRegistro = False
        strCveProVta = ""
        Try
            strVenta = "SELECT * FROM vwPluRp WHERE aPtr = @aPtr"
            cmdDatos = New SqlClient.SqlCommand(strVenta, cnnBDAnvPv2)
            cmdDatos.Parameters.AddWithValue("@aPtr", If(strPtrRp, ""))
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows = True Then
                If darDatos.Read = True Then
                    Try
                        ' GetString throws on a NULL or non-string value; the key becomes empty,
                        ' but the row still counts as found.
                        strCveProVta = darDatos.GetString(2)
                    Catch ex As Exception
                        strCveProVta = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads all of vwCtaRp into datVenta; davVenta is that table's DefaultView, so filters and
    ''' sorts applied to it act on the loaded rows.
    ''' </summary>
    Private Sub Cargar_vwCtaRp()
        Try
            strVenta = "SELECT * FROM vwCtaRp"
            dapVenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strVenta, cnnBDAnvPv2)
            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If dasVenta IsNot Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Old backups are deleted first, so a failed copy cannot leave a stale BakPOS-B. The live
    ''' files are deleted before the copies from TrfAnv, so a failed copy leaves no file instead of
    ''' the old one.
    ''' </summary>
    Private Sub Respaldar_PosB()
        ChDir(strPathPos)
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
        Try
            ' Mid(CurDir(), 1, 2) keeps only the drive, such as "C:", so the source sits at that
            ' drive's root (\TrfAnv); the POS copies go to strPathPos, the folder just entered.
            strFue = strPathPos & "\POS-B"
            strDes = strPathPos & "\BakPOS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            strFue = strPathPos & "\POS-B.XXX"
            strDes = strPathPos & "\BakPOS-B.XXX"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        ChDir(strPathTrf)
        Try
            ' After ChDir(strPathTrf), the drive of CurDir again points at the TrfAnv folder.
            strFue = Mid(CurDir(), 1, 2) & "\TrfAnv\POS-B"
            strDes = strPathPos & "\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            strFue = Mid(CurDir(), 1, 2) & "\TrfAnv\POS-B.XXX"
            strDes = strPathPos & "\POS-B.XXX"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reverses Respaldar_PosB by putting the Bak copies back and then removing them, so the next
    ''' backup starts with none.
    ''' </summary>
    Private Sub Restaurar_PosB()
        ChDir(strPathPos)
        Try
            Kill("POS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("POS-B.XXX")
        Catch ex As Exception
        End Try
        Try
            strFue = strPathPos & "\BakPOS-B"
            strDes = strPathPos & "\POS-B"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            strFue = strPathPos & "\BakPOS-B.XXX"
            strDes = strPathPos & "\POS-B.XXX"
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B")
        Catch ex As Exception
        End Try
        Try
            Kill("BakPOS-B.XXX")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the archive from the backup folder into TrfAnv under the same name; Dir returns ""
    ''' when the file is absent, and then nothing is copied.
    ''' </summary>
    Private Sub Copiar_BKmmddaaaa()
        ' An empty or "000" location key uses the base backup folder. Any other key is appended
        ' with no separator, giving the \BDrive\ZBack<loc> folder that Instalar fills.
        If modClaveLoc = "" Or modClaveLoc = "000" Then
            ChDir(strPathBak)
        Else
            ChDir(strPathBak & modClaveLoc)
        End If
        If Dir(strBKmmddaaaa, FileAttribute.Normal) = "" Then
        Else
            Try
                FileCopy(strBKmmddaaaa, strPathTrf & "\" & strBKmmddaaaa)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Checks the four files in TrfAnv in order and returns False at the first one missing.
    ''' PLUtoCSV.csv is not unzipped; it gets there through Crear_AscB.
    ''' </summary>
    Private Function Valida_archivosTransf() As Boolean
        ChDir(strPathTrf)
        If Dir(strOrder1, FileAttribute.Normal) = "" Then
            Return False
        Else
            If Dir(strPosb, FileAttribute.Normal) = "" Then
                Return False
            Else
                If Dir(strPosbxxx, FileAttribute.Normal) = "" Then
                    Return False
                Else
                    If Dir(strPluToCsv, FileAttribute.Normal) = "" Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the exporter hidden from TrfAnv and waits for it to exit before copying PLUtoCSV.csv
    ''' from Pos. Start errors are shown, while copy errors are silent.
    ''' </summary>
    Private Sub Crear_AscB()
        ChDir(strPathTrf)
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX" & " XXX" & " -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try
            strFue = strPathPos & "\" & strPluToCsv
            strDes = strPathTrf & "\" & strPluToCsv
            FileCopy(strFue, strDes)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Extracts the named entries into TrfAnv. Finally closes the archive even when an extraction
    ''' throws, and extraction errors are swallowed.
    ''' </summary>
    Private Sub Descompacta_Bkmmddaaaa()
        ChDir(strPathTrf)
        bolError = False
        If Dir(strBKmmddaaaa, FileAttribute.Normal) = "" Then
            bolError = True
        Else
            Try
                strZip = strPathTrf & "\" & strBKmmddaaaa
                ZipForge1.FileName = strZip
                ZipForge1.OpenArchive(FileMode.Open)
                ZipForge1.BaseDir = strPathTrf
                ZipForge1.ExtractFiles(strOrder1)
                ZipForge1.ExtractFiles(strPosb)
                ZipForge1.ExtractFiles(strPosbxxx)
                ZipForge1.ExtractFiles(strPPosb)
            Catch ex As Exception
            Finally
                ZipForge1.CloseArchive()
            End Try
        End If
    End Sub
    Private Sub Borrar_archivos()
        ' VA copies are made before deletion, so the last transfer stays available.
        Respalda_ventaAnterior()
        ChDir(strPathTrf)
        Try
            Kill(strPosb)
        Catch ex As Exception
        End Try
        Try
            Kill(strPosbxxx)
        Catch ex As Exception
        End Try
        Try
            Kill(strPPosb)
        Catch ex As Exception
        End Try
        Try
            Kill(strOrder1)
        Catch ex As Exception
        End Try
        Try
            Kill(strPluToCsv)
        Catch ex As Exception
        End Try
        Try
            ' Also removes the archive copy that Copiar_BKmmddaaaa put in TrfAnv.
            Kill(strBKmmddaaaa)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each copy prefixes "VA" to the name in the same folder; for example, POS-B becomes VAPOS-B
    ''' and PLUtoCSV.csv becomes VAPLUtoCSV.csv.
    ''' </summary>
    Private Sub Respalda_ventaAnterior()
        ChDir(strPathTrf)
        Try
            FileCopy(strPosb, "VA" & strPosb)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strPosbxxx, "VA" & strPosbxxx)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strOrder1, "VA" & strOrder1)
        Catch ex As Exception
        End Try
        Try
            FileCopy(strPluToCsv, "VA" & strPluToCsv)
        Catch ex As Exception
        End Try
    End Sub
End Class
