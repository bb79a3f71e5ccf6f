' The TDS 7.4 tokens that the SQL Server stand-in answers with, and the RPC parameters it reads.
Imports Mono.Data.Sqlite

Module Tds

    Private ReadOnly Colacao As Byte() = {9, 4, &HD0, 0, &H34}   ' Latin1_General_CI_AS

    Private Function Token(ByVal Escreve As Action(Of BinaryWriter)) As Byte()
        Dim Saida As New MemoryStream
        Escreve(New BinaryWriter(Saida, Encoding.Unicode))
        Return Saida.ToArray()
    End Function

    Private Sub BVarchar(ByVal W As BinaryWriter, ByVal Texto As String)
        W.Write(CByte(Texto.Length))
        W.Write(Encoding.Unicode.GetBytes(Texto))
    End Sub

    ''' <summary>A token whose length, a USHORT, comes after its type.</summary>
    Private Function ComTamanho(ByVal Tipo As Byte, ByVal Escreve As Action(Of BinaryWriter)) As Byte()
        Dim Corpo = Token(Escreve)
        Return Token(Sub(W)
                         W.Write(Tipo)
                         W.Write(CUShort(Corpo.Length))
                         W.Write(Corpo)
                     End Sub)
    End Function

    Function PreLogin() As Byte()
        ' VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS, then their data
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 4, 4, 0, 38, 0, 1, &HFF,
                15, 0, 7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0}
    End Function

    ''' <summary>DONE, DONEPROC or DONEINPROC; Consulta marks the end of a SELECT's rows.</summary>
    Function Done(ByVal Tipo As Byte, ByVal Estado As Integer, ByVal Linhas As Long, Optional ByVal Consulta As Boolean = False) As Byte()
        Return Token(Sub(W)
                         W.Write(Tipo)
                         W.Write(CUShort(Estado))
                         W.Write(CUShort(If(Consulta, &HC1, 0)))
                         W.Write(Linhas)
                     End Sub)
    End Function

    Function LoginAck(ByVal Banco As String) As Byte()
        Dim Saida As New List(Of Byte)
        Saida.AddRange(ComTamanho(&HE3, Sub(W)
                                            W.Write(CByte(1))
                                            BVarchar(W, Banco)
                                            BVarchar(W, "master")
                                        End Sub))
        Saida.AddRange(ComTamanho(&HE3, Sub(W)
                                            W.Write(CByte(7))
                                            W.Write(CByte(5))
                                            W.Write(Colacao)
                                            W.Write(CByte(0))
                                        End Sub))
        Saida.AddRange(ComTamanho(&HE3, Sub(W)
                                            W.Write(CByte(4))
                                            BVarchar(W, "4096")
                                            BVarchar(W, "4096")
                                        End Sub))
        Saida.AddRange(ComTamanho(&HAD, Sub(W)
                                            W.Write(New Byte() {1, &H74, 0, 0, 4})
                                            BVarchar(W, "Microsoft SQL Server")
                                            W.Write(New Byte() {15, 0, 7, &HD0})
                                        End Sub))
        Saida.AddRange(Done(&HFD, 0, 0))
        Return Saida.ToArray()
    End Function

    Function Erro(ByVal Numero As Integer, ByVal Mensagem As String) As Byte()
        Return ComTamanho(&HAA, Sub(W)
                                    W.Write(Numero)
                                    ' Every error goes out with state 1 and class 16, whatever its
                                    ' number, where SQL Server sends each error's own state and
                                    ' severity.
                                    W.Write(CByte(1))
                                    W.Write(CByte(16))
                                    W.Write(CUShort(Mensagem.Length))
                                    W.Write(Encoding.Unicode.GetBytes(Mensagem))
                                    BVarchar(W, "localhost")
                                    BVarchar(W, "")
                                    W.Write(1)
                                End Sub).Concat(Done(&HFD, 2, 0)).ToArray()
    End Function

    Function FimProcedimento() As Byte()
        ' The RETURNSTATUS is always 0, where SQL Server sends the value the procedure returned.
        Return New Byte() {&H79, 0, 0, 0, 0}.Concat(Done(&HFE, 0, 0)).ToArray()
    End Function

    ''' <summary>Runs the command: each result set as COLMETADATA, ROWs and a DONE, then the DONE of the rows changed.</summary>
    Function Resultados(ByVal Comando As SqliteCommand, ByVal TipoDone As Byte) As Byte()
        Dim Saida As New List(Of Byte)
        ' disposing the command finalizes its statements, so that SQLite commits what they wrote
        Using Uso = Comando, Leitor = Comando.ExecuteReader()
            Do
                If Leitor.FieldCount > 0 Then
                    Dim Linhas As New List(Of Object())
                    While Leitor.Read()
                        Dim Valores(Leitor.FieldCount - 1) As Object
                        Leitor.GetValues(Valores)
                        Linhas.Add(Valores)
                    End While
                    Dim Tipos = Enumerable.Range(0, Leitor.FieldCount).Select(Function(i) TipoColuna(Leitor, Linhas, i)).ToArray()
                    Saida.AddRange(Token(Sub(W)
                                             W.Write(CByte(&H81))
                                             W.Write(CUShort(Tipos.Length))
                                             For i As Integer = 0 To Tipos.Length - 1
                                                 W.Write(0)
                                                 W.Write(CUShort(9))
                                                 EscreveTipo(W, Tipos(i))
                                                 BVarchar(W, Leitor.GetName(i))
                                             Next
                                             For Each Linha In Linhas
                                                 W.Write(CByte(&HD1))
                                                 For i As Integer = 0 To Tipos.Length - 1
                                                     EscreveValor(W, Tipos(i), Linha(i))
                                                 Next
                                             Next
                                         End Sub))
                    Saida.AddRange(Done(TipoDone, &H11, Linhas.Count, True))
                End If
            Loop While Leitor.NextResult()
            Saida.AddRange(Done(TipoDone, If(Leitor.RecordsAffected >= 0, &H10, 0) Or If(TipoDone = &HFF, 1, 0), Math.Max(Leitor.RecordsAffected, 0)))
        End Using
        Return Saida.ToArray()
    End Function

    ''' <summary>The column's .NET type: the declared one, or that of its first value when it has none.</summary>
    Private Function TipoColuna(ByVal Leitor As SqliteDataReader, ByVal Linhas As List(Of Object()), ByVal i As Integer) As Type
        Dim Valor = Linhas.Select(Function(l) l(i)).FirstOrDefault(Function(v) Not IsDBNull(v))
        If Leitor.GetDataTypeName(i) = "" Then Return If(Valor Is Nothing, GetType(String), Valor.GetType())
        Return Leitor.GetFieldType(i)
    End Function

    Private Function Codigo(ByVal Tipo As Type) As Byte
        Select Case Type.GetTypeCode(Tipo)
            Case TypeCode.Boolean : Return &H68
            ' Byte, Int16, Int32 and Int64 columns all map to INTN here, and EscreveTipo gives
            ' every one but Int64 the width 4. So tinyint and smallint values reach the client as
            ' int, unlike SQL Server, which sends them with widths 1 and 2.
            Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64 : Return &H26
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : Return &H6D
            Case TypeCode.DateTime : Return &H6F
        End Select
        Return If(Tipo Is GetType(Byte()), &HA5, &HE7)
    End Function

    Private Sub EscreveTipo(ByVal W As BinaryWriter, ByVal Tipo As Type)
        Dim c = Codigo(Tipo)
        W.Write(c)
        Select Case c
            Case &H68 : W.Write(CByte(1))
            Case &H26 : W.Write(CByte(If(Tipo Is GetType(Long), 8, 4)))
            Case &H6D, &H6F : W.Write(CByte(8))
            Case Else
                ' Every string and byte-array column is declared with the max-length marker and
                ' its values are sent as PLP chunks, whatever length the column was declared with,
                ' unlike SQL Server, which sends short columns with their declared length.
                W.Write(CUShort(&HFFFF))
                If c = &HE7 Then W.Write(Colacao)
        End Select
    End Sub

    Private Sub EscreveValor(ByVal W As BinaryWriter, ByVal Tipo As Type, ByVal Valor As Object)
        Dim c = Codigo(Tipo), Nulo = IsDBNull(Valor)
        Select Case c
            Case &H68, &H26, &H6D, &H6F
                Dim Bytes As Byte() = {}
                If Not Nulo Then
                    Select Case c
                        Case &H68 : Bytes = {If(Convert.ToBoolean(Valor), 1, 0)}
                        Case &H26 : Bytes = If(Tipo Is GetType(Long), BitConverter.GetBytes(Convert.ToInt64(Valor)), BitConverter.GetBytes(Convert.ToInt32(Valor)))
                        Case &H6D : Bytes = BitConverter.GetBytes(Convert.ToDouble(Valor))
                        Case &H6F
                            Dim Data = Convert.ToDateTime(Valor)
                            Bytes = BitConverter.GetBytes(CInt((Data.Date - New DateTime(1900, 1, 1)).TotalDays)).Concat(BitConverter.GetBytes(CUInt(Math.Round(Data.TimeOfDay.TotalMilliseconds * 0.3)))).ToArray()
                    End Select
                End If
                W.Write(CByte(Bytes.Length))
                W.Write(Bytes)
            Case Else
                If Nulo Then
                    W.Write(ULong.MaxValue)
                    Return
                End If
                Dim Bytes = If(c = &HA5, CType(Valor, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(Valor, Globalization.CultureInfo.InvariantCulture)))
                W.Write(CLng(Bytes.Length))
                If Bytes.Length > 0 Then
                    W.Write(Bytes.Length)
                    W.Write(Bytes)
                End If
                W.Write(0)
        End Select
    End Sub

    ''' <summary>An RPC parameter: its name and value (nvarchar, varchar, varbinary, int, float, bit or datetime).</summary>
    Function LeParametro(ByVal R As BinaryReader) As KeyValuePair(Of String, Object)
        Dim Nome = New String(R.ReadChars(R.ReadByte()))
        R.ReadByte()
        Dim c = R.ReadByte(), Valor As Object = DBNull.Value
        Select Case c
            Case &HE7, &HA7, &HA5, &HAD
                Dim Maximo = R.ReadUInt16()
                If c = &HE7 Or c = &HA7 Then R.ReadBytes(5)
                Dim Bytes As Byte() = Nothing
                If Maximo = &HFFFF Then
                    If R.ReadUInt64() <> ULong.MaxValue Then
                        Dim Partes As New MemoryStream, Parte = R.ReadInt32()
                        While Parte > 0
                            Partes.Write(R.ReadBytes(Parte), 0, Parte)
                            Parte = R.ReadInt32()
                        End While
                        Bytes = Partes.ToArray()
                    End If
                Else
                    Dim Tamanho = R.ReadUInt16()
                    If Tamanho <> &HFFFF Then Bytes = R.ReadBytes(Tamanho)
                End If
                If Bytes IsNot Nothing Then
                    Valor = If(c = &HE7, Encoding.Unicode.GetString(Bytes), If(c = &HA7, Encoding.GetEncoding(1252).GetString(Bytes), CObj(Bytes)))
                End If
            Case &H26, &H6D, &H68, &H6F
                R.ReadByte()
                Dim Bytes = R.ReadBytes(R.ReadByte())
                If Bytes.Length > 0 Then
                    Select Case c
                        Case &H26 : Valor = If(Bytes.Length = 8, BitConverter.ToInt64(Bytes, 0), If(Bytes.Length = 4, BitConverter.ToInt32(Bytes, 0), If(Bytes.Length = 2, BitConverter.ToInt16(Bytes, 0), CInt(Bytes(0)))))
                        Case &H6D : Valor = If(Bytes.Length = 8, BitConverter.ToDouble(Bytes, 0), BitConverter.ToSingle(Bytes, 0))
                        Case &H68 : Valor = Bytes(0) <> 0
                        Case &H6F : Valor = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(Bytes, 0)).AddMilliseconds(BitConverter.ToUInt32(Bytes, 4) / 0.3)
                    End Select
                End If
            Case Else
                Throw New NotSupportedException("The stand-in reads no parameter of TDS type 0x" & c.ToString("X2") & ".")
        End Select
        Return New KeyValuePair(Of String, Object)(Nome, Valor)
    End Function

End Module
