Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets login modSa's password from modPswSql to modPswSqlNew via sp_password; bolError is
    ''' left True when it did not change.
    ''' </summary>
    Private Sub ModificaPasswordSql()
        bolError = False
        Try
            cnnBDANV.ConnectionString = strcnnBDANV
            cnnBDANV.Open()

            'Se cambia el password 
            strParametros = "EXEC sp_password @old, @new, @loginame"
            cmdParametros = New SqlClient.SqlCommand(strParametros, cnnBDANV)
            ' Passed as parameters, so quotes in a password reach sp_password unchanged.
            cmdParametros.Parameters.AddWithValue("@old", CObj(modPswSql))
            cmdParametros.Parameters.AddWithValue("@new", CObj(modPswSqlNew))
            cmdParametros.Parameters.AddWithValue("@loginame", CObj(modSa))
            dapParametros.UpdateCommand = New SqlClient.SqlCommand(strParametros, cnnBDSEG)
            cmdParametros.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True
        Finally
            ' Runs after success or failure, releasing the adapter, the command and the
            ' connection.
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

End Class
