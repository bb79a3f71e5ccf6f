Option Strict Off
Option Explicit On 

''' <summary>
''' Public fields hold the class state. clPontoFidelidade receives the point balance that ConsultaPt
''' finds, and Option Strict Off lets numbers and database values be stored in it as strings.
''' </summary>
Public Class LoyaltyPoints

    Public clPontoFidelidade As String
    Public dtSource As String
    Public dtBase As String
    Public userID As String
    Public PasswordId As String

    Public ConexaoBD As String
    Public RemotoBD As Boolean

    ''' <summary>
    ''' Looks up the Pontos column for customer Codigo and stores it in clPontoFidelidade. It
    ''' returns True only when a value was read; a missing row, a failed lookup or an exception
    ''' returns False.
    ''' </summary>
    Public Function ConsultaPt(ByVal ConnBD As String, ByVal Codigo As String, ByVal Remoto As Boolean) As Boolean

        ConsultaPt = False
        ' Under Option Strict Off the 0 becomes the string "0". Resetting it first keeps an
        ' earlier customer's balance from surviving a failed lookup.
        clPontoFidelidade = 0

        Try

            ' crtNumero turns "1.234,5" into "1234.5", which passes the invariant decimal parse
            ' below. Text such as "12a" fails the parse and becomes "0", so only text that parses
            ' as a number is appended to the query.
            Dim codigoSql As String = crtNumero(Codigo)
            Dim codigoValor As Decimal
            If Not Decimal.TryParse(codigoSql, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, codigoValor) Then
                codigoSql = "0"
            End If

            ' In remote mode the query goes to the web service with an empty connection string and
            ' True, the same call RetornaDataSet makes. Local mode reads the value through UsarCLS
            ' instead.
            If Remoto Then
                Dim wsFideli As New br.com.welvevik.www.Service1

                Dim dtsPontos As DataSet = wsFideli.RetornaDataSet("", "SELECT [Pontos] FROM [Clientes] WHERE [Código] = " & codigoSql, True)
                ' When no customer matches, the function leaves with False and the field still
                ' "0".
                If dtsPontos.Tables(0).Rows.Count = 0 Then Exit Function
                clPontoFidelidade = dtsPontos.Tables(0).Rows(0).Item("Pontos")
                ConsultaPt = True

            Else
                ' After a True result, the found value is read from UsarCLS.Retorno1.
                If Not UsarCLS.ProcuraCampoBD1("Pontos", ConnBD, "SELECT [Pontos] FROM [Clientes] WHERE [Código] = " & codigoSql, False) Then
                    ConsultaPt = False
                    Exit Function
                Else
                    clPontoFidelidade = UsarCLS.Retorno1
                    ConsultaPt = True
                End If
            End If

        Catch ex As Exception
            ' Errors are shown in a message box rather than raised, so the caller only sees the
            ' False result.
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs a query and returns its rows, either from the web service when Remoto is set or by
    ''' filling a DataSet from SQL Server with StringConnR. On an exception it shows the message and
    ''' returns Nothing, because the result is never assigned.
    ''' </summary>
    Public Function RetornaDataSet(ByVal StringConnR As String, ByVal Comando As String, ByVal Remoto As Boolean) As DataSet

        Try

            If Remoto Then
                Dim wsFideli As New br.com.welvevik.www.Service1

                RetornaDataSet = wsFideli.RetornaDataSet("", Comando, True)

            Else

                Dim cnxMS As New SqlClient.SqlConnection
                Dim cmdMS As New SqlClient.SqlCommand
                Dim adpMS As New SqlClient.SqlDataAdapter
                Dim dtset As New DataSet

                cnxMS.ConnectionString = StringConnR
                cmdMS.Connection = cnxMS
                cmdMS.CommandText = Comando
                ' A CommandTimeout of 0 lets the query run with no time limit.
                cmdMS.CommandTimeout = 0
                adpMS.SelectCommand = cmdMS
                ' Fill opens a closed connection itself and closes it again afterwards, so no
                ' explicit Open is needed.
                adpMS.Fill(dtset)

                cnxMS.Dispose()
                cmdMS.Dispose()
                adpMS.Dispose()

                cnxMS.Close()

                RetornaDataSet = dtset
                dtset.Dispose()

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs a statement whose rows are not read. True means no exception was raised, not that any
    ''' row changed. The remote path calls the service's RetornaDataSet and discards the DataSet it
    ''' returns.
    ''' </summary>
    Public Function ComandoExcuta(ByVal ConnBD As String, ByVal Comando As String, ByVal Remoto As Boolean) As Boolean

        ComandoExcuta = False

        Try

            If Remoto Then
                Dim wsFideli As New br.com.welvevik.www.Service1

                wsFideli.RetornaDataSet("", Comando, True)

            Else
                ' Using closes and disposes the connection even when ExecuteNonQuery throws.
                Using ConnSql As New System.Data.SqlClient.SqlConnection(ConnBD)
                    Dim EXCQuery As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(Comando, ConnSql)
                    EXCQuery.CommandTimeout = 0
                    EXCQuery.Connection.Open()
                    EXCQuery.ExecuteNonQuery()
                    EXCQuery.Connection.Close()
                End Using
            End If

            ComandoExcuta = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Converts a number written with "." thousands separators and a "," decimal mark into
    ''' dot-decimal text, so "2.500,75" gives "2500.75". It does not check that the result is
    ''' numeric; ConsultaPt does that itself.
    ''' </summary>
    Public Function crtNumero(ByVal Texto As String) As String

        Try
            ' In VB, comparing a String to Nothing is also true for "", so this covers empty text.
            ' It must come before Trim, which would throw on Nothing.
            If Texto = Nothing Then
                crtNumero = "0"
                Exit Function
            End If

            If Texto.Trim = "" Then
                crtNumero = "0"
                Exit Function
            End If

            ' The order matters: removing "." first keeps the decimal point that the next line
            ' creates from ",", whereas swapping the lines would delete it.
            Texto = Replace(Texto, ".", "")
            Texto = Replace(Texto, ",", ".")

            crtNumero = Texto

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Builds a quoted SQL date-time literal in year-month-day hour:minute:second form. Nothing,
    ''' text that is not a date, or a date before 1900-01-01 gives the unquoted word null, so the
    ''' result can be pasted straight into a statement.
    ''' </summary>
    Public Function crtHrData(ByVal Texto As String) As String

        Dim txtDtSend As String

        Try

            If Texto = Nothing Then
                crtHrData = "null"
                Exit Function
            End If

            If Not IsDate(Texto) Then
                crtHrData = "null"
                Exit Function
            End If

            ' Day and month are both 1, so the culture's day/month order does not change this
            ' boundary.
            If CDate(Texto) < DateValue("01/01/1900") Then
                crtHrData = "null"
                Exit Function
            End If

            ' Text of ten characters or fewer, such as a dd/MM/yyyy date, is treated as date-only
            ' and takes the current time of day. Longer text keeps its own time.
            If Texto.Length <= 10 Then ' apenas data

                txtDtSend = "'" & CDate(Texto).Year & "-" & CDate(Texto).Month.ToString("00") & "-" & CDate(Texto).Day.ToString("00") & Space(1) & Now.ToLongTimeString & "'"

                crtHrData = txtDtSend

            Else

                ' Month, day, hour, minute and second are zero-padded to two digits, and Hour is
                ' 24-hour, so 3:05 PM gives "15:05:00".
                txtDtSend = "'" & CDate(Texto).Year & "-" & CDate(Texto).Month.ToString("00") & "-" & CDate(Texto).Day.ToString("00") & Space(1) & CDate(Texto).Hour.ToString("00") & ":" & CDate(Texto).Minute.ToString("00") & ":" & CDate(Texto).Second.ToString("00") & "'"

                crtHrData = txtDtSend

            End If

        Catch ex As Exception
            ' On an exception the message is shown and the function returns Nothing.
            MsgBox(ex.Message)
        End Try


    End Function

End Class
