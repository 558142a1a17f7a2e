''' <summary>
''' Holds the program's global state as public module fields, so every form and class reads and
''' writes the same values without passing them around. These include license and connection
''' strings, passwords, report titles and filters, totals, dates and folder paths. The structures
''' group string fields for license and server records. Most fields are set elsewhere. The few
''' initialized here get their values once, in declaration order, when the module is first used. At
''' the end, one routine forwards the current user and activity to a shared security object, and
''' another escapes text for DataView LIKE filters.
''' </summary>
Module Module1

    Structure RegistroServidor
        Dim RegistroSql As String
    End Structure

    Structure RegistroTem
        Dim RegTem As String
    End Structure
    Structure LicenciaTemporal
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
    End Structure
    ''' <summary>
    ''' Every field is a String, including the date, count and status ones, so any parsing or
    ''' comparison of those values happens in the code that fills or reads them.
    ''' </summary>
    Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String
    End Structure
    Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure
    Structure RegEmpresa
        Dim strNombreEmpresa As String
    End Structure

    ''' <summary>
    ''' String fields without an initializer start as Nothing, so code that reads one before it has
    ''' been assigned gets Nothing rather than an empty string.
    ''' </summary>
    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String
    Public mPswLic As String
    Public mPathUrl As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String
    Public modLicPc As String
    Public mMsgLic As String
    Public mFecha As String
    Public mBolErrorSS As String
    Public mErrorLeerSvr As Boolean
    Public modSvrSql As String
    Public modNomSvrSql As String
    Public modPswSql As String
    Public modNomSvr As String
    Public modCnx As String
    Public modPswSqlNew As String = "<sql-password>"
    Public modSa As String = "sa"
    Public mLicPc As String
    Public mLicAutPc As String
    Public modCnr As String
    Public modAccBD As String
    Public modAccBD2 As String
    Public modstrBDOpe As String
    Public modstrcnnBDOpe As String
    Public modstrBDSEG As String
    Public modstrCnnBDSEG As String
    Public modstrBDANV As String
    Public modstrcnnBDANV As String
    Public modstrBDCNR As String
    Public modstrCnnBDCNR As String

    Public modAutorizaciones As String
    Public modAutorizacionesDemo As String

    Public modAno As String
    ''' <summary>
    ''' One DataView is created at load and shared by all callers, so setting its Table, Sort or
    ''' RowFilter in one place changes what every other user of modDataView sees.
    ''' </summary>
    Public modDataView As DataView = New DataView
    Public modOpciones As String
    Public modVectorAnos As String
    Public modClave As String
    Public modNol As String
    Public modNoc As String
    Public modDiaSem As String
    Public modTit As String
    Public modVersionSoftware As String = "Feb-2009"
    Public modSistema As String = "17"
    Public modMaxSistemas As Integer = 50
    Public modVecCom As String
    Public modvecFac As String

    Public modClaveRps As String
    Public modClaveLoc As String
    Public modNombreLoc As String

    ''' <summary>
    ''' Decimal and Integer fields start at 0 until assigned.
    ''' </summary>
    Public modVenta As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modDecIva As Decimal
    Public modPctoMin As Decimal
    Public modPctoMax As Decimal
    Public modTca As Decimal
    Public mdecPpe As Decimal
    Public mdecPno As Decimal
    Public mdecPcu As Decimal
    Public mdecPpl As Decimal
    Public mDias As Decimal
    Public mCanDia As Decimal
    Public mCanMes As Decimal
    Public mCanAno As Decimal
    Public mImpDia As Decimal
    Public mImpMes As Decimal
    Public mImpAno As Decimal
    Public mTitDia As String
    Public mTitMes As String
    Public mTitAno As String
    Public mA01 As String
    Public mA02 As String
    Public mA03 As String
    Public mA04 As String
    Public mA05 As String
    Public mMsgPrm As String
    Public mMsgAnos As String
    Public modNomCta As String
    Public mMsg As String
    Public mMes As String
    Public mMsgUniImp As String
    Public mLoc As String
    Public modClaveConcepto As String
    Public modAutorizaLicencia As Boolean
    Public modStrFactura As String
    Public modStrReferencia As String
    Public modNomMes As String
    Public modStrStaIdx As String
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps the first two characters of the working directory, its drive
    ''' letter and colon. With CurDir() = "C:\Apps\Bin" the path starts with "C:" followed by the
    ''' fixed folder. The value is computed once at module load, so a later change of working
    ''' directory does not move it.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdf"
    Public modPathPps As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pps"
    Public modPathLics As String = Mid(CurDir(), 1, 2) & "\SierraLics"
    Public modPathBD As String = Mid(CurDir(), 1, 2) & "\SierraBD"

    Public mPluProVta As String
    Public modTipoSistema As String
    Public modStaDec As Integer
    Public modMesOpe As String
    Public modAnoOpe As String
    Public modVersionFactura As String
    Public modRegPorFactura As String
    Public mRep As String
    Public mTipRep As Integer
    Public modTipRep As Integer
    Public mNomLoc As String
    Public modLogoSierra As String
    Public modLogoGrande As String
    Public modLogoChico As String
    Public modLogoSolo As String
    Public modSierraNet As String
    Public modRepPer As String
    Public modNomRepPer As String
    Public modClaveLicencia As String
    Public modCodigo As String
    Public modTab As String
    Public modTip As String
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    ''' <summary>
    ''' With an upper bound of 10 the array holds 11 entries, indices 0 to 10.
    ''' </summary>
    Public modLicMacAdr(10) As String
    ''' <summary>
    ''' An upper bound of 13 gives 14 slots, indices 0 to 13, all starting at 0.
    ''' </summary>
    Public modDecTot(13) As Decimal
    Public strTipo As String
    Public strActividad As String
    ''' <summary>
    ''' A single instance is shared by the whole program, and Registra_seguridad overwrites its
    ''' properties on each call.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    Public intLongReg As Integer = 1024
    Public mSvr As String = "remote.example"

    Public modVecPrm As String
    Public modPathCarpPcHtp As String
    Public modPathCarpSvrSieHtp As String
    Public modPathSvrSieSqlHtp As String
    Public modArchHtp As String
    Public modTitHtp As String
    Public modVecRep As String
    Public modRepP As String
    Public modIva As String
    Public modIvaInc As String
    Public modFechas As String
    Public modTitRep As String
    Public modTitRep2 As String
    Public modTitRep3 As String
    Public modStrSort As String
    Public modStrFiltro As String
    Public modStrTipo As String
    Public modFechaIni As String
    Public modFechaFin As String
    Public modFec1 As String
    Public modFec2 As String
    Public modAccesoAutorizado As Boolean
    Public mdblLic As Decimal
    Public modMac As String
    Public modNombreEmpresa As String
    Public modNombreUsuario As String
    Public modPlu As String
    Public modMro As String
    Public modNolPlu As String
    Public modNocPlu As String
    Public modDesLoc As String
    Public modClavePos As String
    Public modDatVenta As DateTime
    Public modIntTab As Integer
    Public modIntTip As Integer
    Public mCieAnu As Integer
    Public modRep As Integer
    Public mZro As Integer
    Public mMaxReg As Integer
    Public mFecVal As String

    Public mCod As String
    Public mCve As String
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean

    Public mSta As String
    Public modManualSis As String
    Public modPathMan As String

    'Usados por los formularios de RalsaLor
    Public mMet As Integer 'Atendido (0) / desatendido (1)
    Public mWidht As Integer
    Public mHeight As Integer
    Public mGrd As DataGrid
    Public mPre As Integer
    Public mTip As Integer
    Public mTipGra As Integer
    Public mVta As Integer
    Public mdecIeps As Decimal
    Public mCnxOpe As String
    Public modFiltros As String
    ''' <summary>
    ''' An upper bound of 9 gives 10 titles, indices 0 to 9.
    ''' </summary>
    Public mTitTip(9) As String
    ''' <summary>
    ''' This relies on modPathPdf already being set. Module field initializers run in textual order,
    ''' so moving this line above that declaration would leave it as "", because concatenating
    ''' Nothing with "" yields "".
    ''' </summary>
    Public mPathPdf As String = modPathPdf & ""
    Public modNumLoc As String
    Public mRep1 As String
    Public mRep2 As String
    Public mRep3 As String
    Public mRep4 As String
    Public mRep5 As String
    Public modstrBDPdv As String
    Public modstrcnnBDPdv2 As String

    ''' <summary>
    ''' Callers set modClaveUsuarioAcceso, modNombreUsuarioAcceso, strTipo and strActividad first.
    ''' The method copies those four globals into claRegSeg and then calls its Registra_Seguridad.
    ''' If a caller forgets to set strActividad, whatever value an earlier action left there is
    ''' passed on.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Encierra entre corchetes *, %, [ y ], para que un texto tecleado en un filtro LIKE de
    ''' DataView se compare tal cual.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        ' Builds the result one character at a time. Text with none of the four characters comes
        ' back unchanged, and an empty string returns an empty string.
        Dim sbValor As New System.Text.StringBuilder
        For Each chrValor As Char In strValor
            ' Brackets make the DataView LIKE parser treat the enclosed character as a literal. [
            ' and ] are bracketed too, so the added brackets are not misread. For example,
            ' "50%[a]" becomes "50[%][[]a[]]".
            If chrValor = "["c OrElse chrValor = "]"c OrElse chrValor = "*"c OrElse chrValor = "%"c Then
                sbValor.Append("[").Append(chrValor).Append("]")
            Else
                sbValor.Append(chrValor)
            End If
        Next
        ' The caller still places the result inside the quoted pattern of the filter expression
        ' and adds any wildcard it wants.
        Return sbValor.ToString
    End Function

End Module
