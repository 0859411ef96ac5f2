' Stand-in for the Jet 4.0 OLE DB provider (Microsoft.Jet.OLEDB.4.0): the Jet rules the
' program's SQL and connection strings rely on, applied on top of SQLite (Mono.Data.Sqlite).
' The database files keep their names (.mdb, .cncps) and are SQLite files. The password a file
' was created with sits in its table MSysDatabasePassword (one row, column Pwd); the ADOX
' stand-in and the build's database scripts write that same table.

Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Connection-string parsing, the Jet-to-SQLite SQL translation and the value conversions
    ''' shared by the OleDb stand-in classes.
    ''' </summary>
    Friend Module JetSql

#Region " File Convention "

        ''' <summary>
        ''' Table holding the database password, in the place of the password Jet keeps in the file
        ''' header.
        ''' </summary>
        Friend Const PasswordTable As String = "MSysDatabasePassword"

        ''' <summary>
        ''' Jet's text for a file opened with another password than the one it was created with.
        ''' </summary>
        Friend Const InvalidPasswordMessage As String = "Not a valid password."

#End Region

#Region " Connection String "

        ''' <summary>
        ''' Splits "key=value;key=value" into a dictionary with keys compared without case. Values
        ''' are trimmed and lose enclosing single or double quotes, so that
        ''' Jet OLEDB:Database Password='x' and Jet OLEDB:Database Password=x give the same x.
        ''' </summary>
        Friend Function ParseConnectionString(ByVal ConnectionString As String) As Dictionary(Of String, String)
            Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If ConnectionString Is Nothing Then Return keys

            For Each part As String In ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq <= 0 Then Continue For
                Dim key As String = part.Substring(0, eq).Trim()
                Dim value As String = part.Substring(eq + 1).Trim()
                If value.Length >= 2 AndAlso (value(0) = "'"c OrElse value(0) = """"c) AndAlso value(value.Length - 1) = value(0) Then
                    value = value.Substring(1, value.Length - 2)
                End If
                keys(key) = value
            Next
            Return keys
        End Function

        ''' <summary>
        ''' The Data Source path with Windows backslashes turned into the local separator, so
        ''' "C:\x" style paths built by the program name the same file that IO calls (under
        ''' MONO_IOMAP) see.
        ''' </summary>
        Friend Function DataSourcePath(ByVal keys As Dictionary(Of String, String)) As String
            Dim path As String = ""
            keys.TryGetValue("Data Source", path)
            If path Is Nothing Then path = ""
            If IO.Path.DirectorySeparatorChar <> "\"c Then path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return path
        End Function

        Friend Function DatabasePassword(ByVal keys As Dictionary(Of String, String)) As String
            Dim pwd As String = ""
            keys.TryGetValue("Jet OLEDB:Database Password", pwd)
            Return If(pwd, "")
        End Function

#End Region

#Region " SQL Translation "

        ''' <summary>
        ''' Rewrites the Jet forms the program's SQL uses into SQLite: "DELETE * FROM" loses its
        ''' star, #MM/dd/yyyy HH:mm:ss# date literals become 'yyyy-MM-dd HH:mm:ss' text, the bare
        ''' Yes/On and No/Off constants become 1 and 0, and CREATE TABLE column types are mapped
        ''' (see JetColumnType). Text inside '...' is copied unchanged; "?" markers stay as they are
        ''' and are bound by position.
        ''' </summary>
        Friend Function Translate(ByVal Sql As String) As String
            Dim text As String = Sql.Trim()
            Dim out As New StringBuilder(text.Length + 16)
            Dim i As Integer = 0

            Dim star As RegularExpressions.Match = RegularExpressions.Regex.Match(text, "^DELETE\s+\*\s+FROM\b", RegularExpressions.RegexOptions.IgnoreCase)
            If star.Success Then
                out.Append("DELETE FROM")
                i = star.Length
            End If

            While i < text.Length
                Dim c As Char = text(i)
                If c = "'"c Then
                    ' A quoted literal runs to the next lone quote; '' inside it is an escaped quote.
                    Dim j As Integer = i + 1
                    While j < text.Length
                        If text(j) = "'"c Then
                            If j + 1 < text.Length AndAlso text(j + 1) = "'"c Then
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        j += 1
                    End While
                    out.Append(text, i, Math.Min(j + 1, text.Length) - i)
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j As Integer = text.IndexOf("#"c, i + 1)
                    If j < 0 Then
                        out.Append(c)
                        i += 1
                    Else
                        ' Jet reads date literals in the US order whatever the locale.
                        Dim d As Date = Date.Parse(text.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture)
                        out.Append("'").Append(FormatDate(d)).Append("'")
                        i = j + 1
                    End If
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < text.Length AndAlso (Char.IsLetterOrDigit(text(j)) OrElse text(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = text.Substring(i, j - i)
                    Select Case word.ToUpperInvariant()
                        Case "YES", "ON" : out.Append("1")
                        Case "NO", "OFF" : out.Append("0")
                        Case Else : out.Append(word)
                    End Select
                    i = j
                Else
                    out.Append(c)
                    i += 1
                End If
            End While

            Dim result As String = out.ToString()
            If RegularExpressions.Regex.IsMatch(result, "^CREATE\s+TABLE\b", RegularExpressions.RegexOptions.IgnoreCase) Then
                result = TranslateCreateTable(result)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Maps the type of every column definition in a CREATE TABLE statement and keeps the rest
        ''' of each definition (PRIMARY KEY and the like).
        ''' </summary>
        Private Function TranslateCreateTable(ByVal Sql As String) As String
            Dim open As Integer = Sql.IndexOf("("c)
            Dim close As Integer = Sql.LastIndexOf(")"c)
            If open < 0 OrElse close < open Then Return Sql

            Dim defs As New List(Of String)
            Dim depth As Integer = 0
            Dim start As Integer = open + 1
            For k As Integer = open + 1 To close - 1
                Select Case Sql(k)
                    Case "("c : depth += 1
                    Case ")"c : depth -= 1
                    Case ","c
                        If depth = 0 Then
                            defs.Add(Sql.Substring(start, k - start))
                            start = k + 1
                        End If
                End Select
            Next
            defs.Add(Sql.Substring(start, close - start))

            For k As Integer = 0 To defs.Count - 1
                Dim m As RegularExpressions.Match = RegularExpressions.Regex.Match(defs(k), "^\s*(\S+)\s+([A-Za-z]+)(\s*\(\s*\d+\s*\))?(.*)$", RegularExpressions.RegexOptions.Singleline)
                If m.Success Then
                    defs(k) = m.Groups(1).Value & " " & JetColumnType(m.Groups(2).Value, m.Groups(3).Value) & m.Groups(4).Value
                End If
            Next
            Return Sql.Substring(0, open + 1) & String.Join(",", defs.ToArray()) & Sql.Substring(close)
        End Function

        ''' <summary>
        ''' Jet column type to SQLite column type. STRING/TEXT get text affinity (so "0123" stays
        ''' text) and Jet's case-insensitive comparison; SINGLE becomes REAL; BIT keeps its name
        ''' and defaults to 0, because a Jet Yes/No field is never Null. DATE and INTEGER keep
        ''' their names, which the reader uses to return Date and Integer values.
        ''' </summary>
        Private Function JetColumnType(ByVal JetType As String, ByVal Size As String) As String
            Select Case JetType.ToUpperInvariant()
                Case "STRING", "TEXT", "VARCHAR", "CHAR"
                    Return "TEXT COLLATE NOCASE"
                Case "SINGLE"
                    Return "REAL"
                Case "BIT"
                    Return "BIT DEFAULT 0"
                Case Else
                    Return JetType & Size
            End Select
        End Function

#End Region

#Region " Values "

        Friend Function FormatDate(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A parameter value as SQLite stores it: Nothing and DBNull as NULL, dates as text in the
        ''' same form as translated date literals (whole seconds, as Jet keeps them), booleans as
        ''' 1/0, everything else as given.
        ''' </summary>
        Friend Function ToSqliteValue(ByVal Value As Object) As Object
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DBNull.Value
            If TypeOf Value Is Date Then Return FormatDate(CDate(Value))
            If TypeOf Value Is Boolean Then Return If(CBool(Value), 1, 0)
            Return Value
        End Function

#End Region

    End Module

End Namespace
