' SqlSrv: a plain stand-in for SQL Server, for running and testing CfgSrv on a machine without one.
' This file: the start (port, data folder and the password of its one login, sa), the catalog of
' databases, and the TDS conversation with each client (PRELOGIN, LOGIN7, SQL_BATCH, ATTENTION).
' The T-SQL itself runs in Sql.vb.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Module Program
	Public DataDir As String, Pwd As String
	''' <summary>Every batch runs under this lock, so the catalog and the SQLite files see one writer.</summary>
	Public ReadOnly Lck As New Object

	Function Main(args As String()) As Integer
		Dim port = If(args.Length > 0, Integer.Parse(args(0)), 1433)
		DataDir = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")))
		Pwd = If(args.Length > 2, args(2), "")
		Directory.CreateDirectory(DataDir)
		Catalog.Load()
		Dim lsn As New TcpListener(IPAddress.Loopback, port)
		Try
			lsn.Start()
		Catch ex As SocketException
			Console.Error.WriteLine("SqlSrv cannot listen on 127.0.0.1:" & port & ": " & ex.Message)
			Return 1
		End Try
		Console.WriteLine("SqlSrv listening on 127.0.0.1:" & port)
		Console.Out.Flush()
		Do
			Dim s As New Session(lsn.AcceptTcpClient())
			Dim t As New Thread(AddressOf s.Run) With {.IsBackground = True}
			t.Start()
		Loop
	End Function
End Module

''' <summary>Database name -> SQLite file. master and msdb always exist; the others are kept in catalog.txt.</summary>
Module Catalog
	Public ReadOnly Dbs As New List(Of String())
	Private ReadOnly Property CatFile As String
		Get
			Return Path.Combine(DataDir, "catalog.txt")
		End Get
	End Property

	Sub Load()
		For Each n In {"master", "msdb"}
			Dim f = Path.Combine(DataDir, n & ".sqlite")
			If Not File.Exists(f) Then InitFile(f)
			Dbs.Add({n, f})
		Next
		If File.Exists(CatFile) Then
			For Each l In File.ReadAllLines(CatFile, New UTF8Encoding(False))
				Dim p = l.Split(ChrW(9))
				If p.Length = 2 AndAlso Find(p(0)) Is Nothing Then Dbs.Add(p)
			Next
		End If
	End Sub

	Sub Save()
		File.WriteAllLines(CatFile, Dbs.Skip(2).Select(Function(d) d(0) & ChrW(9) & d(1)), New UTF8Encoding(False))
	End Sub

	Function Find(name As String) As String()
		Return Dbs.FirstOrDefault(Function(d) String.Equals(d(0), name, StringComparison.OrdinalIgnoreCase))
	End Function

	Function Open(file As String) As SqliteConnection
		Dim b As New SqliteConnectionStringBuilder With {.DataSource = file, .FailIfMissing = True}
		Dim c As New SqliteConnection(b.ConnectionString)
		c.Open()
		Return c
	End Function

	''' <summary>A new database file with the table of alias types (CREATE TYPE).</summary>
	Sub InitFile(file As String)
		Dim b As New SqliteConnectionStringBuilder With {.DataSource = file}
		Using c As New SqliteConnection(b.ConnectionString)
			c.Open()
			Using cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS __sqlsrv_types (name TEXT PRIMARY KEY COLLATE NOCASE, base TEXT, size INTEGER, nn INTEGER)", c)
				cmd.ExecuteNonQuery()
			End Using
		End Using
	End Sub
End Module

''' <summary>One client connection: reads TDS messages and writes the answer tokens.</summary>
Class Session
	Private ReadOnly Cli As TcpClient
	Private ReadOnly Ns As NetworkStream
	Private ReadOnly Buf As New MemoryStream
	Private ReadOnly W As New BinaryWriter(Buf, Encoding.Unicode)
	Private PktSize As Integer = 4096
	Public LoginDb As String = "master", CurDb As String = "master"
	Private Shared ReadOnly Coll As Byte() = {9, 4, &HD0, 0, &H34}

	Sub New(c As TcpClient)
		Cli = c
		Ns = c.GetStream()
	End Sub

	Sub Run()
		Try
			Do
				Dim typ As Byte, st As Byte
				Dim d = ReadMsg(typ, st)
				If d Is Nothing Then Exit Do
				Select Case typ
					Case &H12 : PreLogin()
					Case &H10 : If Not Login(d) Then Exit Do
					Case 1 : Batch(d, (st And &H18) <> 0)
					Case 6 : Done(&H20, 0, 0)
					Case Else
						Err(40000, "Unsupported TDS request type " & typ & " (this stand-in takes plain SQL batches only).")
						Done(2, 0, 0)
				End Select
				Flush()
			Loop
		Catch ex As IOException
		Catch ex As SocketException
		Catch ex As ObjectDisposedException
		Catch ex As Exception
			Console.Error.WriteLine("SqlSrv: " & ex.ToString())
		Finally
			Cli.Close()
		End Try
	End Sub

	''' <summary>One message, joined from its packets (status bit 0x01 marks the last one); Nothing at end of stream.</summary>
	Private Function ReadMsg(ByRef typ As Byte, ByRef st As Byte) As Byte()
		Dim all As New MemoryStream, first = True
		Do
			Dim h = ReadN(8)
			If h Is Nothing Then Return Nothing
			If first Then typ = h(0) : st = h(1) : first = False
			Dim d = ReadN(h(2) * 256 + h(3) - 8)
			If d Is Nothing Then Return Nothing
			all.Write(d, 0, d.Length)
			If (h(1) And 1) <> 0 Then Return all.ToArray()
		Loop
	End Function

	Private Function ReadN(n As Integer) As Byte()
		Dim b(n - 1) As Byte, o = 0
		While o < n
			Dim r = Ns.Read(b, o, n - o)
			If r <= 0 Then Return Nothing
			o += r
		End While
		Return b
	End Function

	''' <summary>Sends the pending tokens as reply packets (type 0x04).</summary>
	Private Sub Flush()
		Dim d = Buf.ToArray(), off = 0, id = 1
		If d.Length = 0 Then Return
		Buf.SetLength(0)
		Do
			Dim n = Math.Min(PktSize - 8, d.Length - off), last = off + n >= d.Length
			Dim pk(n + 7) As Byte
			pk(0) = 4 : pk(1) = CByte(If(last, 1, 0)) : pk(2) = CByte((n + 8) >> 8) : pk(3) = CByte((n + 8) And 255) : pk(6) = CByte(id)
			Array.Copy(d, off, pk, 8, n)
			Ns.Write(pk, 0, pk.Length)
			off += n : id = (id + 1) Mod 256
			If last Then Exit Do
		Loop
	End Sub

	Private Sub PreLogin()
		' VERSION 15.0.2000 and ENCRYPTION = NOT_SUP (the client then logs in without TLS).
		Dim p As Byte() = {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
		W.Write(p)
	End Sub

	Private Shared Function LoginStr(d As Byte(), at As Integer) As String
		Dim o = d(at) + d(at + 1) * 256, n = d(at + 2) + d(at + 3) * 256
		Return Encoding.Unicode.GetString(d, o, n * 2)
	End Function

	Private Function Login(d As Byte()) As Boolean
		Dim db = LoginStr(d, 68), want = BitConverter.ToInt32(d, 8), usr = LoginStr(d, 40)
		' Each byte of the password is sent nibble-swapped and XORed with 0xA5.
		Dim po = d(44) + d(45) * 256
		For i = po To po + (d(46) + d(47) * 256) * 2 - 1
			Dim x = d(i) Xor &HA5
			d(i) = CByte((x << 4 Or x >> 4) And 255)
		Next
		If Not String.Equals(usr, "sa", StringComparison.OrdinalIgnoreCase) OrElse LoginStr(d, 44) <> Pwd Then
			Return Refuse(18456, "Login failed for user '" & usr & "'.", 14)
		End If
		If db = "" Then db = "master"
		Dim e As String()
		SyncLock Lck
			e = Catalog.Find(db)
		End SyncLock
		If e Is Nothing Then Return Refuse(4060, "Cannot open database """ & db & """ requested by the login. The login failed.", 11)
		LoginDb = e(0) : CurDb = e(0)
		Env(1, CurDb, "master")
		Dim c As New MemoryStream, cw As New BinaryWriter(c)
		cw.Write(CByte(7)) : cw.Write(CByte(5)) : cw.Write(Coll) : cw.Write(CByte(0))
		Tok(&HE3, c.ToArray())
		If want >= 512 AndAlso want <= 32767 Then Env(4, want.ToString(), "4096")
		c = New MemoryStream : cw = New BinaryWriter(c)
		cw.Write(CByte(1)) : cw.Write(New Byte() {&H74, 0, 0, 4})
		BStr(cw, "Microsoft SQL Server")
		cw.Write(New Byte() {15, 0, 7, &HD0})
		Tok(&HAD, c.ToArray())
		Done(0, 0, 0)
		Flush()
		If want >= 512 AndAlso want <= 32767 Then PktSize = want
		Return True
	End Function

	''' <summary>Answers a login with the error and DONE with the error bit; False, so the connection ends.</summary>
	Private Function Refuse(num As Integer, msg As String, cls As Byte) As Boolean
		Err(num, msg, cls)
		Done(2, 0, 0)
		Flush()
		Return False
	End Function

	Private Sub Batch(d As Byte(), reset As Boolean)
		Dim hl = BitConverter.ToInt32(d, 0)
		Dim sql = Encoding.Unicode.GetString(d, hl, d.Length - hl)
		If reset Then CurDb = LoginDb
		SyncLock Lck
			Call New Exec(Me).Run(sql)
		End SyncLock
	End Sub

	' ---- tokens ----
	Private Shared Sub BStr(w As BinaryWriter, s As String)
		If s.Length > 255 Then s = s.Substring(0, 255)
		w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
	End Sub

	Private Sub Tok(t As Byte, body As Byte())
		W.Write(t) : W.Write(CUShort(body.Length)) : W.Write(body)
	End Sub

	''' <summary>ENVCHANGE with string values (1 = database, 4 = packet size).</summary>
	Public Sub Env(t As Byte, nv As String, ov As String)
		Dim c As New MemoryStream, cw As New BinaryWriter(c)
		cw.Write(t) : BStr(cw, nv) : BStr(cw, ov)
		Tok(&HE3, c.ToArray())
	End Sub

	Public Sub Err(num As Integer, msg As String, Optional cls As Byte = 16)
		Dim c As New MemoryStream, cw As New BinaryWriter(c)
		cw.Write(num) : cw.Write(CByte(1)) : cw.Write(cls)
		cw.Write(CUShort(msg.Length)) : cw.Write(Encoding.Unicode.GetBytes(msg))
		BStr(cw, "SqlSrv") : BStr(cw, "") : cw.Write(1)
		Tok(&HAA, c.ToArray())
	End Sub

	Public Sub Done(st As Integer, cmd As Integer, cnt As Long)
		W.Write(CByte(&HFD)) : W.Write(CUShort(st)) : W.Write(CUShort(cmd)) : W.Write(cnt)
	End Sub

	''' <summary>COLMETADATA: every column NVARCHAR(4000), nullable.</summary>
	Public Sub Cols(names As List(Of String))
		W.Write(CByte(&H81)) : W.Write(CUShort(names.Count))
		For Each n In names
			W.Write(0) : W.Write(CUShort(9)) : W.Write(CByte(&HE7)) : W.Write(CUShort(8000)) : W.Write(Coll)
			BStr(W, n)
		Next
	End Sub

	Public Sub Row(vals As String())
		W.Write(CByte(&HD1))
		For Each v In vals
			If v Is Nothing Then
				W.Write(&HFFFFUS)
			Else
				Dim b = Encoding.Unicode.GetBytes(v)
				W.Write(CUShort(Math.Min(b.Length, 65534))) : W.Write(b, 0, Math.Min(b.Length, 65534))
			End If
		Next
	End Sub
End Class
