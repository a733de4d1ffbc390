' SqlSrv: a plain stand-in for SQL Server, for running and testing CfgSrv on a machine without one.
' This file: the T-SQL that CfgSrv and its scripts send, cut into statements and run as SQLite.
' What it does not know is answered with an error, never with a made-up success.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>A token. K: W word, Q quoted name, S string, N number, V @variable, P punctuation.</summary>
Class Tk
	Public K As Char, T As String, U As String, NL As Boolean
End Class

Class SqlErr
	Inherits Exception
	Public ReadOnly Num As Integer
	Sub New(num As Integer, msg As String)
		MyBase.New(msg)
		Me.Num = num
	End Sub
End Class

Module Lexer
	Private ReadOnly StmtWords As New HashSet(Of String) From {"USE", "CREATE", "ALTER", "DROP", "INSERT", "UPDATE", "DELETE", "SELECT", "DECLARE", "PRINT", "EXEC", "EXECUTE"}

	Function Lex(s As String) As List(Of Tk)
		Dim r As New List(Of Tk), i = 0, n = s.Length, nl = True
		While i < n
			Dim c = s(i)
			If c = vbLf Then nl = True : i += 1 : Continue While
			If Char.IsWhiteSpace(c) Then i += 1 : Continue While
			If c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
				i = s.IndexOf(vbLf, i) : If i < 0 Then i = n
				Continue While
			End If
			If c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
				Dim depth = 0
				Do
					If i + 1 >= n Then Throw New SqlErr(113, "Missing end comment mark '*/'.")
					If s(i) = "/"c AndAlso s(i + 1) = "*"c Then
						depth += 1 : i += 2
					ElseIf s(i) = "*"c AndAlso s(i + 1) = "/"c Then
						depth -= 1 : i += 2
					Else
						If s(i) = vbLf Then nl = True
						i += 1
					End If
				Loop While depth > 0
				Continue While
			End If
			Dim t As New Tk With {.NL = nl}, st = i
			nl = False
			If c = "["c Then
				t.K = "Q"c : t.T = Delim(s, i, "]"c)
			ElseIf c = """"c Then
				t.K = "Q"c : t.T = Delim(s, i, """"c)
			ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) Then
				If c <> "'"c Then i += 1
				t.K = "S"c : t.T = Delim(s, i, "'"c)
			ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
				t.K = "N"c
				While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
			ElseIf Char.IsLetter(c) OrElse "_@#".IndexOf(c) >= 0 Then
				t.K = If(c = "@"c, "V"c, "W"c)
				While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_@#$".IndexOf(s(i)) >= 0) : i += 1 : End While
			Else
				t.K = "P"c : i += 1
				If i < n AndAlso {"<=", ">=", "<>", "!=", "!<", "!>", "||"}.Contains(s.Substring(i - 1, 2)) Then i += 1
			End If
			If t.T Is Nothing Then t.T = s.Substring(st, i - st)
			t.U = t.T.ToUpperInvariant()
			r.Add(t)
		End While
		Return r
	End Function

	''' <summary>Reads a delimited name or string from s(i) (the opener); a doubled closer stands for itself.</summary>
	Private Function Delim(s As String, ByRef i As Integer, close As Char) As String
		Dim sb As New StringBuilder, st = i
		i += 1
		Do
			If i >= s.Length Then Throw New SqlErr(105, "Unclosed quotation mark after the character string '" & s.Substring(st + 1) & "'.")
			If s(i) = close Then
				If i + 1 < s.Length AndAlso s(i + 1) = close Then
					sb.Append(close) : i += 2
				Else
					i += 1 : Return sb.ToString()
				End If
			Else
				sb.Append(s(i)) : i += 1
			End If
		Loop
	End Function

	''' <summary>Cuts at ';' and where a statement keyword starts a line, outside parentheses.</summary>
	Function Split(toks As List(Of Tk)) As List(Of List(Of Tk))
		Dim r As New List(Of List(Of Tk)), cur As New List(Of Tk), depth = 0
		For Each t In toks
			If t.K = "P"c AndAlso t.T = ";" AndAlso depth = 0 Then
				If cur.Count > 0 Then r.Add(cur) : cur = New List(Of Tk)
				Continue For
			End If
			If t.K = "P"c AndAlso t.T = "(" Then depth += 1
			If t.K = "P"c AndAlso t.T = ")" AndAlso depth > 0 Then depth -= 1
			If depth = 0 AndAlso t.NL AndAlso t.K = "W"c AndAlso cur.Count > 0 AndAlso StmtWords.Contains(t.U) Then
				r.Add(cur) : cur = New List(Of Tk)
			End If
			cur.Add(t)
		Next
		If cur.Count > 0 Then r.Add(cur)
		Return r
	End Function
End Module

''' <summary>Runs one batch for a session: statements in turn, a DONE after each, stop at the first error.</summary>
Class Exec
	Private ReadOnly S As Session
	Private Cn As SqliteConnection
	Private ReadOnly Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
	Private ReadOnly Att As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
	Private Ts As List(Of Tk), P As Integer
	Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
	Private Shared ReadOnly TextTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "SYSNAME", "XML", "DATE", "DATETIME", "DATETIME2", "SMALLDATETIME", "TIME", "DATETIMEOFFSET", "UNIQUEIDENTIFIER"}
	Private Shared ReadOnly IntTypes As String() = {"BIT", "TINYINT", "SMALLINT", "INT", "BIGINT"}
	Private Shared ReadOnly NumTypes As String() = {"DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY", "FLOAT", "REAL"}
	Private Shared ReadOnly BinTypes As String() = {"BINARY", "VARBINARY", "IMAGE"}
	Private Shared ReadOnly SizedTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "BINARY", "VARBINARY"}

	Sub New(s As Session)
		Me.S = s
	End Sub

	Sub Run(sql As String)
		Try
			Dim st = Lexer.Split(Lex(sql))
			If st.Count = 0 Then S.Done(0, 0, 0)
			For i = 0 To st.Count - 1
				Ts = st(i) : P = 0
				Stmt(i < st.Count - 1)
			Next
		Catch ex As SqlErr
			Fail(ex.Num, ex.Message)
		Catch ex As SqliteException
			Dim e = Map(ex)
			Fail(e.Num, e.Message)
		Catch ex As Exception
			Fail(50000, ex.Message)
		Finally
			If Cn IsNot Nothing Then Cn.Dispose()
		End Try
	End Sub

	Private Sub Fail(num As Integer, msg As String)
		S.Err(num, msg)
		S.Done(2, 0, 0)
	End Sub

	' ---- token helpers ----
	Private Function Peek(Optional o As Integer = 0) As Tk
		Return If(P + o < Ts.Count, Ts(P + o), Nothing)
	End Function
	Private Function IsW(w As String, Optional o As Integer = 0) As Boolean
		Dim t = Peek(o)
		Return t IsNot Nothing AndAlso t.K = "W"c AndAlso t.U = w
	End Function
	Private Function IsP(c As String, Optional o As Integer = 0) As Boolean
		Dim t = Peek(o)
		Return t IsNot Nothing AndAlso t.K = "P"c AndAlso t.T = c
	End Function
	Private Function Accept(w As String) As Boolean
		If IsW(w) OrElse IsP(w) Then P += 1 : Return True
		Return False
	End Function
	Private Sub Need(w As String)
		If Not Accept(w) Then Throw Syn()
	End Sub
	Private Function Syn() As SqlErr
		Dim t = If(Peek(), Ts(Ts.Count - 1))
		Return New SqlErr(102, "Incorrect syntax near '" & t.T & "'.")
	End Function
	Private Function Unsup() As SqlErr
		Return New SqlErr(40000, "Unsupported statement: " & String.Join(" ", Ts.Take(6).Select(Function(t) t.T)))
	End Function
	Private Sub EndStmt()
		If P < Ts.Count Then Throw Syn()
	End Sub
	Private Function Ident() As String
		Dim t = Peek()
		If t Is Nothing OrElse (t.K <> "W"c AndAlso t.K <> "Q"c) Then Throw Syn()
		P += 1
		Return t.T
	End Function
	''' <summary>A name of one to four parts (db.schema.object; db..object).</summary>
	Private Function Name() As List(Of String)
		Dim r As New List(Of String) From {Ident()}
		While IsP(".")
			P += 1
			r.Add(If(IsP("."), "", Ident()))
		End While
		Return r
	End Function
	''' <summary>Index of the next token at paren depth 0 that is one of the words/punctuation given, else the end.</summary>
	Private Function Upto(ParamArray ends As String()) As Integer
		Dim d = 0
		For i = P To Ts.Count - 1
			Dim t = Ts(i)
			If d = 0 AndAlso (t.K = "W"c OrElse t.K = "P"c) AndAlso ends.Contains(t.U) Then Return i
			If t.K = "P"c AndAlso t.T = "(" Then d += 1
			If t.K = "P"c AndAlso t.T = ")" Then d -= 1
			If d < 0 Then Return i
		Next
		Return Ts.Count
	End Function

	' ---- SQLite side ----
	Private Shared Function Q(n As String) As String
		' Backticks: SQLite never takes them for a string, as it may a "name" that matches no column.
		Return "`" & n.Replace("`", "``") & "`"
	End Function
	Private Shared Function Lit(v As Object) As String
		If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
		If TypeOf v Is String Then Return "'" & CStr(v).Replace("'", "''") & "'"
		Return Convert.ToString(v, Inv)
	End Function
	Private Function Conn() As SqliteConnection
		If Cn Is Nothing Then
			Dim d = Catalog.Find(S.CurDb)
			If d Is Nothing OrElse Not File.Exists(d(1)) Then Throw NoDb(S.CurDb)
			Cn = Catalog.Open(d(1))
		End If
		Return Cn
	End Function
	Private Function Cmd(sql As String, ParamArray args As Object()) As SqliteCommand
		Dim c As New SqliteCommand(sql, Conn())
		For i = 0 To args.Length - 1
			c.Parameters.Add(New SqliteParameter("@p" & i, args(i)))
		Next
		Return c
	End Function
	Private Function NonQ(sql As String, ParamArray args As Object()) As Integer
		Using c = Cmd(sql, args)
			Return c.ExecuteNonQuery()
		End Using
	End Function
	Private Function Scalar(sql As String, ParamArray args As Object()) As Object
		Using c = Cmd(sql, args)
			Dim v = c.ExecuteScalar()
			Return If(TypeOf v Is DBNull, Nothing, v)
		End Using
	End Function
	Private Shared Function NoDb(n As String) As SqlErr
		Return New SqlErr(911, "Database '" & n & "' does not exist. Make sure that the name is entered correctly.")
	End Function
	Private Shared Function DbOf(n As String) As String()
		Dim d = Catalog.Find(n)
		If d Is Nothing Then Throw NoDb(n)
		Return d
	End Function
	Private Sub CloseConn()
		If Cn IsNot Nothing Then Cn.Dispose()
		Cn = Nothing : Att.Clear()
	End Sub
	''' <summary>The SQLite schema for a database: main for the current one, else its file ATTACHed.</summary>
	Private Function Schema(db As String) As String
		If db = "" OrElse String.Equals(db, S.CurDb, StringComparison.OrdinalIgnoreCase) Then Conn() : Return "main"
		Dim a As String = Nothing
		If Att.TryGetValue(db, a) Then Return a
		Dim d = DbOf(db)
		If Not File.Exists(d(1)) Then Throw NoDb(db)
		a = "db" & Att.Count
		NonQ("ATTACH DATABASE @p0 AS " & a, d(1))
		Att(db) = a
		Return a
	End Function
	''' <summary>The SQLite text for a table name; its canonical name comes back in tbl ("" when missing).</summary>
	Private Function Table(parts As List(Of String), mustExist As Boolean, ByRef tbl As String) As String
		If parts.Count > 3 Then Throw New SqlErr(40000, "Unsupported statement: linked server names (" & String.Join(".", parts) & ")")
		Dim db = If(parts.Count = 3, parts(0), ""), sch = If(parts.Count >= 2, parts(parts.Count - 2), "")
		Dim n = parts(parts.Count - 1)
		If sch.ToUpperInvariant() = "SYS" Then tbl = n : Return SysTable(n, db)
		Dim s = Schema(db)
		tbl = If(CStr(Scalar("SELECT name FROM " & s & ".sqlite_master WHERE type = 'table' AND name = @p0 COLLATE NOCASE AND name <> '__sqlsrv_types'", n)), "")
		If tbl = "" AndAlso mustExist Then Throw New SqlErr(208, "Invalid object name '" & String.Join(".", parts) & "'.")
		Return If(s = "main", "", s & ".") & Q(If(tbl = "", n, tbl))
	End Function
	''' <summary>sys.databases and sys.tables as temporary tables, filled when used.</summary>
	Private Function SysTable(view As String, db As String) As String
		Select Case view.ToUpperInvariant()
			Case "DATABASES"
				NonQ("CREATE TEMP TABLE IF NOT EXISTS sys_databases (name TEXT COLLATE NOCASE, database_id INTEGER, physical_name TEXT)")
				NonQ("DELETE FROM temp.sys_databases")
				' database_id is the catalog position plus one, so dropping a database shifts the
				' ids of those after it, unlike SQL Server, where an id stays with its database;
				' physical_name is an extra column that SQL Server's sys.databases does not have.
				For i = 0 To Catalog.Dbs.Count - 1
					NonQ("INSERT INTO temp.sys_databases VALUES (@p0, @p1, @p2)", Catalog.Dbs(i)(0), i + 1, Catalog.Dbs(i)(1))
				Next
				Return "temp.sys_databases"
			Case "TABLES"
				Dim s = Schema(db)
				NonQ("CREATE TEMP TABLE IF NOT EXISTS sys_tables (name TEXT COLLATE NOCASE, object_id INTEGER, schema_id INTEGER, type TEXT, type_desc TEXT)")
				NonQ("DELETE FROM temp.sys_tables")
				NonQ("INSERT INTO temp.sys_tables SELECT name, rowid, 1, 'U', 'USER_TABLE' FROM " & s & ".sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' AND name <> '__sqlsrv_types'")
				Return "temp.sys_tables"
		End Select
		Throw New SqlErr(208, "Invalid object name 'sys." & view & "'.")
	End Function

	''' <summary>Tokens a..b-1 as SQLite text: names quoted, N'' dropped, variables and SERVERPROPERTY as literals.</summary>
	Private Function Emit(a As Integer, b As Integer) As String
		Dim sb As New StringBuilder, i = a
		While i < b
			Dim t = Ts(i), x As String = t.T
			Select Case t.K
				Case "Q"c : x = Q(t.T)
				Case "S"c : x = Lit(t.T)
				Case "V"c : x = Lit(VarVal(t.T))
				Case "W"c
					If i + 2 < b AndAlso Ts(i + 1).T = "(" Then
						If t.U = "SERVERPROPERTY" AndAlso i + 3 < b AndAlso Ts(i + 2).K = "S"c AndAlso Ts(i + 3).T = ")" Then
							x = Lit(Prop(Ts(i + 2).T)) : i += 3
						ElseIf t.U = "DB_NAME" AndAlso Ts(i + 2).T = ")" Then
							x = Lit(S.CurDb) : i += 2
						End If
					End If
				Case "P"c
					' '+' becomes '||' only when a string literal stands next to it, so @a + @b
					' with two text variables is left as SQLite addition, where SQL Server would
					' join the two strings.
					If t.T = "+" AndAlso ((i > a AndAlso Ts(i - 1).K = "S"c) OrElse (i + 1 < b AndAlso Ts(i + 1).K = "S"c)) Then x = "||"
			End Select
			If sb.Length > 0 AndAlso t.T <> "." AndAlso Not (i > a AndAlso Ts(i - 1).T = ".") Then sb.Append(" "c)
			sb.Append(x)
			i += 1
		End While
		Return sb.ToString()
	End Function
	Private Function VarVal(n As String) As Object
		Dim v As Object = Nothing
		If Not Vars.TryGetValue(n, v) Then Throw New SqlErr(137, "Must declare the scalar variable """ & n & """.")
		Return v
	End Function
	Private Shared Function Prop(n As String) As Object
		Select Case n.ToUpperInvariant()
			Case "INSTANCEDEFAULTDATAPATH", "INSTANCEDEFAULTLOGPATH" : Return DataDir.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
			' PRODUCTVERSION and EDITION give fixed strings in this stub, whatever runs
			' underneath, where a real server reports its own build and edition.
			Case "PRODUCTVERSION" : Return "15.0.2000.5"
			Case "SERVERNAME", "MACHINENAME" : Return Environment.MachineName
			Case "EDITION" : Return "SqlSrv stand-in"
			Case "COLLATION" : Return "SQL_Latin1_General_CP1_CI_AS"
		End Select
		Return Nothing
	End Function

	''' <summary>SQLite errors told the way SQL Server tells them.</summary>
	Private Shared Function Map(ex As SqliteException) As SqlErr
		Dim m = ex.Message.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Last()
		Dim g = Regex.Match(m, "^(UNIQUE|NOT NULL|CHECK) constraint failed: ([^.,]+)\.?([^,]*)")
		If g.Success Then
			Select Case g.Groups(1).Value
				' Every UNIQUE failure, whether from a UNIQUE constraint or a primary key, comes
				' out as a primary key violation without the constraint name, while SQL Server
				' names the constraint and says UNIQUE KEY for unique ones.
				Case "UNIQUE" : Return New SqlErr(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo." & g.Groups(2).Value & "'.")
				Case "NOT NULL" : Return New SqlErr(515, "Cannot insert the value NULL into column '" & g.Groups(3).Value & "', table 'dbo." & g.Groups(2).Value & "'; column does not allow nulls. The statement has been terminated.")
				Case Else : Return New SqlErr(8152, "String or binary data would be truncated. The statement has been terminated.")
			End Select
		End If
		g = Regex.Match(m, "^(?:no such column: |table \S+ has no column named )(.+)$")
		If g.Success Then Return New SqlErr(207, "Invalid column name '" & g.Groups(1).Value & "'.")
		g = Regex.Match(m, "^no such table: (.+)$")
		If g.Success Then Return New SqlErr(208, "Invalid object name '" & g.Groups(1).Value & "'.")
		g = Regex.Match(m, "^no such function: (.+)$")
		If g.Success Then Return New SqlErr(195, "'" & g.Groups(1).Value & "' is not a recognized built-in function name.")
		g = Regex.Match(m, "near ""(.*)"": syntax error")
		If g.Success Then Return New SqlErr(102, "Incorrect syntax near '" & g.Groups(1).Value & "'.")
		Return New SqlErr(50000, m)
	End Function

	' ---- statements ----
	Private Sub Stmt(more As Boolean)
		Dim w = Ts(0)
		If w.K <> "W"c Then Throw Syn()
		P = 1
		Dim cnt As Long = -1, cmdNo = 0, tbl As String = Nothing
		Select Case w.U
			Case "USE"
				Dim d = DbOf(Ident())
				EndStmt()
				CloseConn()
				Dim old = S.CurDb
				S.CurDb = d(0)
				S.Env(1, d(0), old)
			Case "CREATE"
				If Accept("DATABASE") Then
					CreateDb()
				ElseIf Accept("TYPE") Then
					CreateType()
				ElseIf Accept("TABLE") Then
					CreateTable()
				Else
					Throw Unsup()
				End If
			Case "ALTER"
				If Not Accept("DATABASE") Then Throw Unsup()
				AlterDb()
			Case "DROP"
				If Accept("DATABASE") Then
					DropDb()
				ElseIf Accept("TABLE") Then
					Dim parts = Name()
					EndStmt()
					Dim t = Table(parts, False, tbl)
					If tbl = "" Then Throw New SqlErr(3701, "Cannot drop the table '" & String.Join(".", parts) & "', because it does not exist or you do not have permission.")
					NonQ("DROP TABLE " & t)
				Else
					Throw Unsup()
				End If
			Case "EXEC", "EXECUTE"
				Dim parts = Name()
				' Any other procedure, system ones included, gives error 2812 in this stub, even
				' where SQL Server has that procedure.
				If parts.Last().ToUpperInvariant() <> "SP_DELETE_DATABASE_BACKUPHISTORY" Then Throw New SqlErr(2812, "Could not find stored procedure '" & String.Join(".", parts) & "'.")
				' It keeps no backup history, so there is nothing to delete.
			Case "INSERT"
				Accept("INTO")
				Dim t = DmlTable()
				cnt = NonQ("INSERT INTO " & t & " " & Emit(P, Ts.Count)) : cmdNo = &HC3
			Case "UPDATE"
				Dim t = DmlTable()
				If Not IsW("SET") Then Throw Syn()
				cnt = NonQ("UPDATE " & t & " " & Emit(P, Ts.Count)) : cmdNo = &HC5
			Case "DELETE"
				Accept("FROM")
				Dim t = DmlTable()
				cnt = NonQ("DELETE FROM " & t & " " & Emit(P, Ts.Count)) : cmdNo = &HC4
			Case "SELECT"
				cnt = SelectStmt() : cmdNo = &HC1
			Case "DECLARE"
				DeclareVars()
			Case "PRINT"
				' The text is not sent back.
			Case Else
				P = 0 : Throw Syn()
		End Select
		S.Done(If(more, 1, 0) Or If(cnt >= 0, &H10, 0), cmdNo, Math.Max(cnt, 0))
	End Sub

	''' <summary>The target of INSERT, UPDATE or DELETE: a user table that exists.</summary>
	Private Function DmlTable() As String
		Dim tbl As String = Nothing, t = Table(Name(), True, tbl)
		If t.StartsWith("temp.") Then Throw Unsup()
		Return t
	End Function

	Private Function SelectStmt() As Long
		Dim lim = ""
		If Accept("TOP") Then
			Dim t = Peek()
			If t Is Nothing OrElse t.K <> "N"c Then Throw Syn()
			' Only a bare number is taken after TOP; TOP (n), TOP @n and PERCENT, which SQL Server
			' accepts, give error 102 here.
			lim = " LIMIT " & t.T : P += 1
		End If
		Dim f = Upto("FROM"), sql = "SELECT " & Emit(P, f)
		P = f
		If f < Ts.Count Then
			P = f + 1
			Dim tbl As String = Nothing
			sql &= " FROM " & Table(Name(), True, tbl)
		End If
		sql &= " " & Emit(P, Ts.Count) & lim
		Dim n As Long = 0
		Using c = Cmd(sql), r = c.ExecuteReader()
			Dim names As New List(Of String)
			' An expression without an alias has no name, as in SQL Server.
			For i = 0 To r.FieldCount - 1 : names.Add(If(Regex.IsMatch(r.GetName(i), "['""()`*+\-/|,<>=]|^[\d.]+$|^NULL$"), "", r.GetName(i))) : Next
			S.Cols(names)
			While r.Read()
				Dim v(r.FieldCount - 1) As String
				For i = 0 To r.FieldCount - 1
					Dim o = r.GetValue(i)
					If TypeOf o Is Double Then
						v(i) = CDbl(o).ToString("R", Inv)
					ElseIf TypeOf o Is Byte() Then
						v(i) = "0x" & BitConverter.ToString(CType(o, Byte())).Replace("-", "")
					ElseIf Not TypeOf o Is DBNull Then
						v(i) = Convert.ToString(o, Inv)
					End If
				Next
				S.Row(v) : n += 1
			End While
		End Using
		Return n
	End Function

	Private Sub DeclareVars()
		Do
			Dim v = Peek()
			If v Is Nothing OrElse v.K <> "V"c Then Throw Syn()
			P += 1 : Accept("AS")
			Dim typ = Ident().ToUpperInvariant(), size = TypeArgs()
			Dim val As Object = Nothing
			If Accept("=") Then
				Dim e = Upto(",")
				If e = P + 1 AndAlso Ts(P).K = "S"c Then
					val = Ts(P).T
				Else
					val = Scalar("SELECT " & Emit(P, e))
				End If
				P = e
			End If
			If val IsNot Nothing Then
				If TextTypes.Contains(typ) Then
					Dim s = Convert.ToString(val, Inv)
					' With no size given, size stays -1 and the text is kept whole, whereas SQL
					' Server gives DECLARE @s varchar a length of 1 and keeps only the first
					' character.
					val = If(size > 0 AndAlso s.Length > size, s.Substring(0, size), s)
				ElseIf IntTypes.Contains(typ) Then
					' No range check is made, so a BIT keeps 5 and a TINYINT keeps 300, where SQL
					' Server stores 1 for the bit and raises an arithmetic overflow for the
					' tinyint.
					val = Convert.ToInt64(val, Inv)
				ElseIf NumTypes.Contains(typ) Then
					val = Convert.ToDouble(val, Inv)
				End If
			End If
			Vars(v.T) = val
		Loop While Accept(",")
		EndStmt()
	End Sub

	''' <summary>An optional "(n)", "(max)" or "(p, s)" after a type; the first number, else -1.</summary>
	Private Function TypeArgs() As Integer
		If Not Accept("(") Then Return -1
		Dim e = Upto(")"), size = -1
		If e > P AndAlso Ts(P).K = "N"c Then Integer.TryParse(Ts(P).T, size)
		P = e : Need(")")
		Return size
	End Function

	Private Sub CreateDb()
		Dim n = Ident(), file As String = Nothing
		If Accept("ON") Then
			Accept("PRIMARY")
			Do
				Dim f = FileSpec()
				If file Is Nothing Then file = f
			Loop While Accept(",")
			If Accept("LOG") Then
				Need("ON")
				' Log file specs are parsed and thrown away, and of the data files only the first
				' FILENAME is used; SIZE, MAXSIZE and FILEGROWTH have no effect here.
				Do : FileSpec() : Loop While Accept(",")
			End If
		End If
		' The collation named for the database is read and ignored, where SQL Server would make it
		' the database default.
		If Accept("COLLATE") Then Ident()
		EndStmt()
		If Catalog.Find(n) IsNot Nothing Then Throw New SqlErr(1801, "Database '" & n & "' already exists. Choose a different database name.")
		If file Is Nothing Then
			file = Path.Combine(DataDir, String.Concat(n.Select(Function(c) If(Path.GetInvalidFileNameChars().Contains(c), "_"c, c))) & ".sqlite")
		End If
		If Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\"c, "/"c)
		file = Path.GetFullPath(file)
		If Not Directory.Exists(Path.GetDirectoryName(file)) Then Throw New SqlErr(5133, "Directory lookup for the file """ & file & """ failed with the operating system error 3(The system cannot find the path specified.).")
		If IO.File.Exists(file) Then Throw New SqlErr(5170, "Cannot create file '" & file & "' because it already exists. Change the file path or the file name, and retry the operation.")
		InitFile(file)
		Catalog.Dbs.Add({n, file})
		Catalog.Save()
	End Sub

	''' <summary>"( NAME = x, FILENAME = 'path', SIZE = .., FILEGROWTH = .. )"; gives the FILENAME.</summary>
	Private Function FileSpec() As String
		Dim file As String = Nothing
		Need("(")
		Do
			Dim k = Ident().ToUpperInvariant()
			Need("=")
			Dim e = Upto(",", ")")
			If e = P Then Throw Syn()
			If k = "FILENAME" Then
				If Ts(P).K <> "S"c OrElse e <> P + 1 Then Throw Syn()
				file = Ts(P).T
			ElseIf {"NAME", "NEWNAME", "SIZE", "MAXSIZE", "FILEGROWTH"}.Contains(k) = False Then
				P -= 2 : Throw Syn()
			End If
			P = e
		Loop While Accept(",")
		Need(")")
		Return file
	End Function

	Private Sub AlterDb()
		Dim n = Ident()
		Need("SET")
		Dim o = Ident().ToUpperInvariant()
		Select Case o
			Case "RECOVERY"
				If Not (Accept("SIMPLE") OrElse Accept("FULL") OrElse Accept("BULK_LOGGED")) Then Throw Syn()
			Case "SINGLE_USER", "MULTI_USER", "RESTRICTED_USER"
				If Accept("WITH") Then
					If Accept("ROLLBACK") Then Need("IMMEDIATE") Else Need("NO_WAIT")
				End If
			Case Else
				Throw Unsup()
		End Select
		EndStmt()
		' The recovery model and user access options are parsed but change nothing; only the
		' database's existence is checked, after the whole statement has been read.
		If Catalog.Find(n) Is Nothing Then Throw New SqlErr(5011, "User does not have permission to alter database '" & n & "', the database does not exist, or the database is not in a state that allows access checks.")
	End Sub

	Private Sub DropDb()
		Dim names As New List(Of String)
		Do : names.Add(Ident()) : Loop While Accept(",")
		EndStmt()
		For Each n In names
			Dim d = Catalog.Find(n)
			If d Is Nothing Then Throw New SqlErr(3701, "Cannot drop the database '" & n & "', because it does not exist or you do not have permission.")
			If Catalog.Dbs.IndexOf(d) < 2 Then Throw New SqlErr(3708, "Cannot drop the database '" & d(0) & "' because it is a system database.")
			If String.Equals(d(0), S.CurDb, StringComparison.OrdinalIgnoreCase) Then Throw New SqlErr(3702, "Cannot drop database """ & d(0) & """ because it is currently in use.")
			CloseConn()
			For Each f In {d(1), d(1) & "-journal"}
				If File.Exists(f) Then File.Delete(f)
			Next
			Catalog.Dbs.Remove(d)
			Catalog.Save()
		Next
	End Sub

	''' <summary>An alias type, kept in the current database's __sqlsrv_types.</summary>
	Private Sub CreateType()
		Dim parts = Name(), n = parts.Last()
		If Not Accept("FROM") Then Throw Unsup()
		Dim b = Ident().ToUpperInvariant(), size = TypeArgs(), nn = 0
		If Accept("NOT") Then
			Need("NULL") : nn = 1
		Else
			Accept("NULL")
		End If
		EndStmt()
		If Affinity(b) Is Nothing Then Throw New SqlErr(2715, "Column, parameter, or variable #1: Cannot find data type " & b & ".")
		If Scalar("SELECT name FROM __sqlsrv_types WHERE name = @p0", n) IsNot Nothing Then Throw New SqlErr(219, "The type 'dbo." & n & "' already exists, or you do not have permission to create it.")
		NonQ("INSERT INTO __sqlsrv_types VALUES (@p0, @p1, @p2, @p3)", n, b, size, nn)
	End Sub

	Private Shared Function Affinity(b As String) As String
		If TextTypes.Contains(b) Then Return "TEXT"
		If IntTypes.Contains(b) Then Return "INT" ' not INTEGER: a one-column key would become the rowid
		If NumTypes.Contains(b) Then Return "NUMERIC"
		If BinTypes.Contains(b) Then Return "BLOB"
		Return Nothing
	End Function

	Private Class ColDef
		Public Name, Aff, Extra As String, NN, CI As Boolean, Size As Integer
	End Class

	Private Sub CreateTable()
		Dim parts = Name(), tbl As String = Nothing
		Dim t = Table(parts, False, tbl)
		If tbl <> "" Then Throw New SqlErr(2714, "There is already an object named '" & tbl & "' in the database.")
		Dim sch = If(t.StartsWith("db"), t.Substring(0, t.IndexOf("."c) + 1), "")
		Dim cols As New List(Of ColDef), cons As New List(Of String), pk As New List(Of String)
		Need("(")
		Do
			If IsW("CONSTRAINT") OrElse IsW("PRIMARY") OrElse IsW("UNIQUE") Then
				Dim c = ""
				If Accept("CONSTRAINT") Then c = "CONSTRAINT " & Q(Ident()) & " "
				Dim kind As String
				If Accept("PRIMARY") Then
					Need("KEY") : kind = "PRIMARY KEY"
				ElseIf Accept("UNIQUE") Then
					kind = "UNIQUE"
				Else
					Throw Unsup()
				End If
				' CLUSTERED and NONCLUSTERED are read and ignored here, as is the ON filegroup
				' after the key columns.
				If Not Accept("CLUSTERED") Then Accept("NONCLUSTERED")
				Need("(")
				Dim names As New List(Of String)
				Do
					names.Add(Ident())
					If Not Accept("ASC") Then Accept("DESC")
				Loop While Accept(",")
				Need(")")
				If Accept("ON") Then Ident()
				If kind = "PRIMARY KEY" Then pk.AddRange(names)
				cons.Add(c & kind & " (" & String.Join(", ", names.Select(AddressOf Q)) & ")")
			Else
				cols.Add(Column(cols.Count + 1, sch))
			End If
		Loop While Accept(",")
		Need(")")
		If Accept("ON") Then Ident()
		If Accept("TEXTIMAGE_ON") Then Ident()
		EndStmt()
		Dim defs As New List(Of String)
		For Each c In cols
			If pk.Contains(c.Name, StringComparer.OrdinalIgnoreCase) Then c.NN = True
			Dim d = Q(c.Name) & " " & c.Aff & If(c.NN, " NOT NULL", "") & If(c.CI, " COLLATE NOCASE", "") & c.Extra
			If c.Size > 0 Then d &= " CONSTRAINT " & Q("__len_" & c.Name) & " CHECK (length(" & Q(c.Name) & ") <= " & c.Size & ")"
			defs.Add(d)
		Next
		NonQ("CREATE TABLE " & t & " (" & String.Join(", ", defs.Concat(cons)) & ")")
	End Sub

	''' <summary>A column: name, type (built-in or alias), then COLLATE, [NOT] NULL, DEFAULT, PRIMARY KEY.</summary>
	Private Function Column(no As Integer, sch As String) As ColDef
		Dim c As New ColDef With {.Name = Ident(), .Extra = ""}
		Dim tp = Name().Last(), b = tp.ToUpperInvariant(), size = TypeArgs()
		c.Aff = Affinity(b)
		If c.Aff Is Nothing Then
			Using r = Cmd("SELECT base, size, nn FROM " & sch & "__sqlsrv_types WHERE name = @p0", tp).ExecuteReader()
				If Not r.Read() Then Throw New SqlErr(2715, "Column, parameter, or variable #" & no & ": Cannot find data type " & tp & ".")
				b = r.GetString(0) : size = CInt(r.GetInt64(1)) : c.NN = r.GetInt64(2) <> 0
				c.Aff = Affinity(b)
			End Using
		End If
		c.CI = c.Aff = "TEXT"
		If SizedTypes.Contains(b) Then c.Size = size
		Do
			If Accept("COLLATE") Then
				Dim co = Ident().ToUpperInvariant()
				' Only whether the collation name contains _CI counts: such a name makes the
				' column NOCASE, and any other makes it compare exactly; accent, kana and width
				' settings have no effect, unlike SQL Server.
				c.CI = co.Contains("_CI")
			ElseIf Accept("NOT") Then
				Need("NULL") : c.NN = True
			ElseIf Accept("NULL") Then
				c.NN = False
			ElseIf Accept("CONSTRAINT") Then
				Ident()
			ElseIf Accept("PRIMARY") Then
				Need("KEY") : c.Extra &= " PRIMARY KEY"
				If Not Accept("CLUSTERED") Then Accept("NONCLUSTERED")
			ElseIf Accept("DEFAULT") Then
				Dim e As Integer
				If IsP("(") Then
					P += 1 : e = Upto(")") : c.Extra &= " DEFAULT (" & Emit(P, e) & ")" : P = e + 1
				Else
					Dim t = Peek()
					If t Is Nothing OrElse Not (t.K = "S"c OrElse t.K = "N"c OrElse t.U = "NULL") Then Throw Syn()
					c.Extra &= " DEFAULT " & Emit(P, P + 1) : P += 1
				End If
			Else
				Exit Do
			End If
		Loop
		If Not (IsP(",") OrElse IsP(")")) Then Throw Syn()
		Return c
	End Function
End Class
